Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports ADODB
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the event file has been written, converted, signed, sent with status
    ''' 201 and logged. Every earlier stop shows a message box and returns False, and unexpected
    ''' exceptions reach the outer Catch, which also returns False. vTipoDeEvento picks the branch
    ''' that writes the file, and vRecibo is required when it is 2. vPkey selects the eventosEsocial
    ''' row updated at the end. vIdColaborador both finds the employee and is stored as the
    ''' matricula in the log table.
    ''' </summary>
    Public Function GerarS2206(vTipoMovimento As Integer, vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            'TIPO DE EVENTO ( 1 - ENVIO NORMAL ); ( 2 - RETIFICACAO ); ( 3 - EXCLUSAO )

            NomeArquivo = "S2206_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            ' The name is stamped from the clock down to the second, so a call at 09:30:07 gives
            ' S2206_<yyyyMMdd>093007. The padding keeps each part two digits wide, so names sort
            ' in time order. Two calls in the same second produce the same name, which the delete
            ' before FileOpen deals with.
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            ' The return-file name reuses the same stamp before any extension is added, so it
            ' differs from the event file only by its suffix.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"

            ' NomeArquivo keeps the .TX2 extension. Later steps build the converted and signed
            ' file names by replacing it with .XML and _as.XML.
            NomeArquivo = NomeArquivo & ".TX2"

            Dim cabecalho As String = String.Empty

            '1 TIPO DE IDENTIFICACAO: 1 CNPJ 2 CPF

            Dim vTipoIdentificacao As String = "1"

            '2 IDENTIFICACAO EMPREGADOR

            Dim vNumeroIdentificacao1 As String = String.Empty

            '3 COMPLEMENTO - AINDA NÃO SABEMOS PARA OQ SERVE

            Dim vNumeroIdentificacao2 As String = String.Empty

            '4 DESTINADO: EVENTOS EM GERAL DEVE SER "1" (FIXO)

            Dim vTipoEvento As String = "1"

            '5 TIPO DE AMBIENTE ( 1 - PRODUCAO ); ( 2 - PRODUCAO RESTRITA - FAZ CONSISTENCIA DOS DADOS ENVIADOS )

            Dim vTipoAmbiente As String = "1"

            '6 TIPO DE PROCESSO DE EMISSAO ( 1 - VERSAO DE PROGRAMA INTERNO ); ( 2 - APLICATIVO CONTRIBUINTE )

            Dim vTipoProcessoEmissao As String = "1"

            '8 VERSAO DO PROCESSO # TIPO CADASTRADO NO ESOCIAL

            Dim vVersao As String = Application.ProductVersion

            ' rsC is a single recordset reused for the company, employee and settings queries. It
            ' is closed after each one so the next Consultar call can fill it again.
            Dim sSql As String = String.Empty
            Dim rsC As New ADODB.Recordset

            ' Legal-nature codes checked against the company's code, with its hyphens removed, to
            ' decide whether the employer number is cut to its first 8 characters.
            Dim vListaNjURP As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vNatJuridica As String = String.Empty

            Dim vCpfColaborador As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vDataEvento As String = String.Empty

            ' The variables in this block that start with a fixed digit string are never read from
            ' the database. They go into the file unchanged as tpRegPrev_22, natAtividade_24,
            ' codCateg_38, undSalFixo_40, tpContr_42 and tpInsc_45.
            Dim vTipoRegimePrevidencia As String = "1"
            Dim vRegimeTrabalho As String = String.Empty
            Dim vTipoAtividadeExterior As String = "1"
            Dim vNumeroInscricao As String = String.Empty
            Dim vCBO As String = String.Empty
            Dim vCodigoCBO As String = String.Empty
            Dim vCodigoCateg As String = "101"
            Dim vSalarioFixo As String = String.Empty
            Dim vUnidadeSalFixo As String = "5"
            Dim vTipoContrato As String = "1"
            Dim vTipoInscricao As String = "1"
            Dim vNumeroInscricaoEmpresa As String = String.Empty

            Dim vQtdHrsSem As String = String.Empty
            Dim vTipoJornada As String = String.Empty
            Dim vTempoParcial As String = String.Empty
            Dim vHorarioNoturno As String = String.Empty
            Dim vDescJornada As String = String.Empty

            Dim vNIS As String = String.Empty
            Dim vCodCargoPublico As String = String.Empty
            Dim vIdHorContrat As String = String.Empty

            ' Id for this send. A value of 0 stops the method; any other value becomes part of the
            ' output folder path and is written into eventosEsocial.
            Dim vIdArquivoEsocial As Long = 0

            Dim vStatus As String = String.Empty
            Dim vDescStatus As String = String.Empty
            Dim vResposta As String = String.Empty
            Dim vCaminhoXML As String = String.Empty
            Dim vNumeroLote As String = String.Empty
            Dim vNumeroLoteComprovante As String = String.Empty
            Dim vCaminhoComprovante As String = String.Empty
            Dim valor As String = String.Empty
            Dim vAmbiente As String = String.Empty
            Dim vArquivoAssinado As String = String.Empty
            Dim vReciboComprovante As String = String.Empty

            '######## PEGAR OS DADOS DA EMPRESA ########

            sSql = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"

            ' If the query fails or returns no row, vNumeroIdentificacao1 stays empty and the
            ' check after the close stops the method.
            If classMySQL.Consultar(sSql, rsC, True, True) Then
                If Not rsC.EOF() Then
                    ' Hyphens are stripped, so a code stored as 104-0 becomes 1040, which InStr
                    ' finds at position 6 of the list.
                    vNatJuridica = Replace(rsC.Fields("nat_juridica").Value, "-", "")

                    ' When InStr finds the code in the list, only the first 8 characters of the CNPJ are
                    ' kept as the employer number, and the header pads them with six zeros.
                    ' Otherwise, an empty code too, the full value is used as stored.
                    If vNatJuridica <> String.Empty AndAlso InStr(vListaNjURP, vNatJuridica) > 0 Then
                        vNumeroIdentificacao1 = Mid(rsC.Fields("cnpj").Value.ToString.Trim(), 1, 8)
                    Else
                        vNumeroIdentificacao1 = rsC.Fields("cnpj").Value.ToString.Trim()
                    End If
                    ' The establishment number written as nrInsc_46 goes through DesFormatar.
                    ' nrInsc_11 instead keeps the stored CNPJ text, trimmed and possibly cut to 8
                    ' characters.
                    vNumeroInscricaoEmpresa = DesFormatar(rsC.Fields("cnpj").Value.ToString.Trim())
                End If
                'Fim If 2
            End If
            'Fim If 1

            If Not rsC Is Nothing Then rsC.Close()

            If vNumeroIdentificacao1 = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' A rectification (type 2) needs the receipt of the event being corrected, because
            ' that receipt is written as nrRecibo_5. Without it the method stops before the
            ' employee is even queried.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    Return False
                End If
            End If

            '######## PEGAR OS DADOS DO COLABORADOR ########

            sSql = "Select c.cpf, c.CodRegimeJornada, s.cnpj, c.id, c.descricao_cbo, cb.CBO, c.salario_base, "
            sSql = sSql & "c.horas_mes, c.CodTipoJornada, c.CodTempoParcial, h.descricao as desc_horario, h.hora1, "
            sSql = sSql & "h.hora2, h.hora3, h.hora4, c.pis_pasep As nisTrab, c.id_cbo As codCargo, "
            sSql = sSql & "g.id_horario As codHorContrat, c.dtAlteracao "
            sSql = sSql & "From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
            sSql = sSql & "Left Join " & classPrincipal.mySqlDataBase & ".`Sindicato` s On (c.id_sindicato = s.id) "
            sSql = sSql & "Left Join " & classPrincipal.mySqlDataBase & ".`CBO` cb ON (c.id_cbo = cb.id) "
            sSql = sSql & "Left Join " & classPrincipal.mySqlDataBase & ".`grupo` g ON (c.id_grupo = g.id) "
            sSql = sSql & "Left Join " & classPrincipal.mySqlDataBase & ".`Horario` h ON (g.id_Horario = h.id) "
            ' The left joins keep the employee row even when the union, CBO, group or schedule is
            ' missing. Those columns then come back null, their text is empty, and the
            ' required-field checks below stop the method.
            sSql = sSql & "Where c.ID = " & vIdColaborador

            If classMySQL.Consultar(sSql, rsC, True, True) Then
                ' Only the first row is read. With no row the Else branch stops the method, so the
                ' reads after this If run only when a row exists.
                If Not rsC.EOF() Then

                    '2 NUMERO DO CPF REGISTRADO NA RECEITA FEDERAL
                    vCpfColaborador = DesFormatar(rsC.Fields("cpf").Value.ToString.Trim())

                    ' The length test runs on DesFormatar's output. Any result other than 11
                    ' characters stops the method, including the empty text from a null cpf.
                    If vCpfColaborador.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        If Not rsC Is Nothing Then rsC.Close()
                        Return False
                    End If

                    '24
                    vRegimeTrabalho = rsC.Fields("CodRegimeJornada").Value.ToString.Trim()
                    '31 - DATA DE ALTERACAO
                    vDataEvento = rsC.Fields("dtAlteracao").Value.ToString.Trim()

                    '35
                    vNumeroInscricao = rsC.Fields("cnpj").Value.ToString.Trim()

                    '35
                    If vNumeroInscricao = String.Empty Then
                        MsgBox("Cnpj do sindicato não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        If Not rsC Is Nothing Then rsC.Close()
                        Return False
                    End If

                    ' Unlike the CPF, the union CNPJ is not passed through DesFormatar, so it must
                    ' already be stored as 14 plain characters. A masked value such as
                    ' 12.345.678/0001-90 has 18 characters and is rejected.
                    If vNumeroInscricao.Trim.Length <> 14 Then
                        MsgBox("Cnpj do sindicato em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        If Not rsC Is Nothing Then rsC.Close()
                        Return False
                    End If

                    '51
                    vQtdHrsSem = rsC.Fields("horas_mes").Value.ToString.Trim()
                    ' IsNumeric also rejects the empty text from a null horas_mes, so a missing
                    ' value stops here with the format message.
                    If (IsNumeric(vQtdHrsSem) = False) Then
                        MsgBox("Quantidade de horas mensais em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        If Not rsC Is Nothing Then rsC.Close()
                        Return False
                    End If
                    ' Monthly hours are divided by 5 to give the weekly figure written as
                    ' qtdHrsSem_56. CInt rounds to the nearest integer, sending halves to the even
                    ' one: 220 gives 44, 221 gives 44.2 and then 44, and 212.5 gives 42.5 and then
                    ' 42. The result is stored back as text.
                    vQtdHrsSem = CInt(vQtdHrsSem / 5)
                Else
                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    If Not rsC Is Nothing Then rsC.Close()
                    Return False
                End If

                '32
                vMatricula = rsC.Fields("id").Value.ToString.Trim
                '36
                vCBO = Mid(rsC.Fields("descricao_cbo").Value.ToString.Trim(), 1, 100)
                '36
                vCodigoCBO = rsC.Fields("cbo").Value.ToString.Trim()
                '40
                vSalarioFixo = rsC.Fields("salario_base").Value.ToString.Trim
                '47
                vTipoJornada = rsC.Fields("CodTipoJornada").Value.ToString.Trim()
                '48
                vTempoParcial = rsC.Fields("CodTempoParcial").Value.ToString.Trim()
                '49
                vHorarioNoturno = rsC.Fields("desc_horario").Value.ToString.Trim()

                ' Only a schedule described exactly as NOTURNO, in any letter case, is flagged S.
                ' Every other description becomes N, including a missing schedule.
                If vHorarioNoturno.ToUpper = "NOTURNO" Then
                    vHorarioNoturno = "S"
                Else
                    vHorarioNoturno = "N"
                End If

                '50
                If rsC.Fields("hora1").Value.ToString.Trim <> String.Empty And
                            rsC.Fields("hora2").Value.ToString.Trim <> String.Empty And
                            rsC.Fields("hora3").Value.ToString.Trim <> String.Empty And
                            rsC.Fields("hora4").Value.ToString.Trim <> String.Empty Then

                    ' The same four times repeat for Monday to Friday, each with a fixed one-hour
                    ' break. For example, times 08:00, 12:00, 13:00 and 17:00 give SEGUNDA-FEIRA -
                    ' HORARIO: 08:00 12:00 13:00 17:00 INTERVALO: 01 HORA/ followed by the next
                    ' day. The last day ends with a period instead of a slash.
                    vDescJornada = "SEGUNDA-FEIRA - HORARIO: " & rsC.Fields("hora1").Value.ToString.Trim & " " & rsC.Fields("hora2").Value.ToString.Trim & " " & rsC.Fields("hora3").Value.ToString.Trim & " " & rsC.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                    vDescJornada = vDescJornada & "TERÇA-FEIRA - HORARIO: " & rsC.Fields("hora1").Value.ToString.Trim & " " & rsC.Fields("hora2").Value.ToString.Trim & " " & rsC.Fields("hora3").Value.ToString.Trim & " " & rsC.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                    vDescJornada = vDescJornada & "QUARTA-FEIRA - HORARIO: " & rsC.Fields("hora1").Value.ToString.Trim & " " & rsC.Fields("hora2").Value.ToString.Trim & " " & rsC.Fields("hora3").Value.ToString.Trim & " " & rsC.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                    vDescJornada = vDescJornada & "QUINTA-FEIRA - HORARIO: " & rsC.Fields("hora1").Value.ToString.Trim & " " & rsC.Fields("hora2").Value.ToString.Trim & " " & rsC.Fields("hora3").Value.ToString.Trim & " " & rsC.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                    vDescJornada = vDescJornada & "SEXTA-FEIRA - HORARIO: " & rsC.Fields("hora1").Value.ToString.Trim & " " & rsC.Fields("hora2").Value.ToString.Trim & " " & rsC.Fields("hora3").Value.ToString.Trim & " " & rsC.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA. "

                End If

                '54
                vNIS = rsC.Fields("nisTrab").Value.ToString.Trim()
                '56
                vCodCargoPublico = rsC.Fields("codCargo").Value.ToString.Trim()
                '57
                vIdHorContrat = rsC.Fields("codHorContrat").Value.ToString.Trim()

            End If

            ' The checks that follow run in field-number order. They also catch the case where the
            ' employee query itself failed and nothing was read. Each one shows a message naming
            ' the missing item and returns False before any folder or file is created.
            If Not rsC Is Nothing Then rsC.Close()

            '3 NUMERO DO CPF DO COLABORADOR
            If vCpfColaborador = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If


            '24
            If vRegimeTrabalho = String.Empty Then
                MsgBox("Regime de jornada não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            If vNumeroInscricao = String.Empty Then
                MsgBox("Cnpj do síndicato não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '51
            If vQtdHrsSem = String.Empty Then
                MsgBox("Quantidade de horas semanais não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '32
            If vMatricula = String.Empty Then
                MsgBox("Matrícula não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '36
            If vCBO = String.Empty Then
                MsgBox("Nome do cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '36
            If vCodigoCBO = String.Empty Then
                MsgBox("Cbo do cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '40
            If vSalarioFixo = String.Empty Then
                MsgBox("Salário fixo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '47
            If vTipoJornada = String.Empty Then
                MsgBox("Tipo de jornada do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '48
            If vTempoParcial = String.Empty Then
                MsgBox("Definição de tipo de contrato em tempo parcial não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '49
            If vHorarioNoturno = String.Empty Then
                MsgBox("Definição de horário noturno não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '50
            If vDescJornada = String.Empty Then
                MsgBox("Descrição de jornada não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '54
            If vNIS = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '56
            If vCodCargoPublico = String.Empty Then
                MsgBox("Código do cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            '57
            If vIdHorContrat = String.Empty Then
                MsgBox("Id horário não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' The header is the literal ID1, then the employer number, a yyyyMMddHHmmss stamp and
            ' five zeros. An 8-character employer number is first padded with six zeros to 14
            ' characters, so 12345678 becomes 12345678000000. Any other length is appended as it
            ' is.
            cabecalho = "ID1"

            If Len(vNumeroIdentificacao1) = 8 Then
                vNumeroIdentificacao2 = New String("0", 6)
                cabecalho = cabecalho & vNumeroIdentificacao1 & vNumeroIdentificacao2
            Else
                cabecalho = cabecalho & vNumeroIdentificacao1
            End If

            ' This stamp is read from the clock again, so it can be a second later than the one in
            ' NomeArquivo.
            cabecalho = cabecalho & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            cabecalho = cabecalho & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            vNumeroIdentificacao2 = New String("0", 5)
            cabecalho = cabecalho & vNumeroIdentificacao2

            ' Called with the event code 2206. The id it returns must be non-zero for the method
            ' to go on.
            vIdArquivoEsocial = VerificarUltimoArquivoEnviado(2206)

            If vIdArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' The date is captured once, so every path built below uses the same ddMMyyyy folder
            ' even if the call runs past midnight.
            Dim vDataAtual As Date = DateTime.Now

            If Not (System.IO.Directory.Exists(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\")) Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\")
            End If

            ' A leftover file with the same name, from a call in the same second, is deleted so
            ' the new file starts from nothing.
            If System.IO.File.Exists(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo)
            End If

            '######## PEGAR OS DADOS DE CONFIGURACÕES ########

            sSql = "Select * From configuracoes_esocial "
            ' If the query fails, vAmbiente stays empty and vVersao keeps the product version. If
            ' it succeeds but returns no row, the method stops here.
            If classMySQL.Consultar(sSql, rsC, True, True) Then
                If Not rsC.EOF() Then
                    ' Only the first two characters of ambiente are kept and later passed to CInt.
                    ' For example, a value starting with 2 - becomes "2 " and then 2 in tpAmb_6.
                    vAmbiente = Strings.Left(rsC.Fields("ambiente").Value.ToString.Trim(), 2)
                    ' A null prefixo gives an empty version, which is replaced by 1 below.
                    vVersao = IIf(IsDBNull(rsC.Fields("prefixo").Value), "", rsC.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    rsC.Close()
                    Return False
                End If
            End If

            If Not rsC Is Nothing Then rsC.Close()

            If Not vVersao = String.Empty Then
                ' The pass through CInt normalises the prefix, so 07 becomes 7 and is stored back
                ' as the text 7. A non-numeric prefix raises an exception, which ends in the outer
                ' Catch.
                vVersao = CInt(vVersao)
            Else
                vVersao = "1"
            End If

            ' File number 1 may still be open if an earlier call stopped midway.
            ' Closing it first keeps FileOpen(1) from failing with a
            ' file-already-open error, and any error from the close is ignored.
            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' OpenMode.Output creates the file or empties an existing one. PrintLine writes each
            ' value followed by a line break.
            FileOpen(1, Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' Both branches write the same INCLUIRS2206 to SALVARS2206 block of key=value lines,
            ' and each key carries its field number. Empty fields are written as the key followed
            ' by =. Nested INCLUIR/SALVAR pairs open and close the observation and training
            ' groups. Any other event type writes no lines.
            If vTipoDeEvento = 1 Then

                valor = "INCLUIRS2206"
                PrintLine(1, TAB(0), valor)
                ' indRetif_4=1 together with an empty nrRecibo_5 marks an original submission.
                valor = "indRetif_4=1"
                PrintLine(1, TAB(0), valor)
                valor = "nrRecibo_5="
                PrintLine(1, TAB(0), valor)
                valor = "tpAmb_6=" & CInt(vAmbiente)
                PrintLine(1, TAB(0), valor)
                valor = "procEmi_7=1"
                PrintLine(1, TAB(0), valor)
                valor = "verProc_8=" & CInt(vVersao)
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_10=" & CInt(vTipoIdentificacao)
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_11=" & vNumeroIdentificacao1
                PrintLine(1, TAB(0), valor)
                valor = "cpfTrab_13=" & vCpfColaborador
                PrintLine(1, TAB(0), valor)
                valor = "matricula_15=" & vMatricula
                PrintLine(1, TAB(0), valor)
                ' The dtAlteracao text is parsed by CDate under the current culture and rewritten
                ' as yyyy-MM-dd. A null value leaves the text empty, so CDate raises and the outer
                ' Catch reports the error.
                valor = "dtAlteracao_17=" & Format(CDate(vDataEvento), "yyyy-MM-dd")
                PrintLine(1, TAB(0), valor)
                valor = "dtEf_18="
                PrintLine(1, TAB(0), valor)
                valor = "dscAlt_19="
                PrintLine(1, TAB(0), valor)
                valor = "tpRegPrev_22=" & vTipoRegimePrevidencia
                PrintLine(1, TAB(0), valor)
                valor = "tpRegJor_23=" & vRegimeTrabalho
                PrintLine(1, TAB(0), valor)
                valor = "natAtividade_24=" & vTipoAtividadeExterior
                PrintLine(1, TAB(0), valor)
                valor = "dtBase_25="
                PrintLine(1, TAB(0), valor)
                valor = "cnpjSindCategProf_26=" & vNumeroInscricao
                PrintLine(1, TAB(0), valor)
                valor = "justProrr_27="
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_28="
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_29="
                PrintLine(1, TAB(0), valor)
                valor = "tpPlanRP_30="
                PrintLine(1, TAB(0), valor)
                valor = "indTetoRGPS_31="
                PrintLine(1, TAB(0), valor)
                valor = "indAbonoPerm_32="
                PrintLine(1, TAB(0), valor)
                valor = "nmCargo_33=" & vCBO
                PrintLine(1, TAB(0), valor)
                valor = "CBOCargo_34=" & vCodigoCBO
                PrintLine(1, TAB(0), valor)
                valor = "nmFuncao_35="
                PrintLine(1, TAB(0), valor)
                valor = "CBOFuncao_36="
                PrintLine(1, TAB(0), valor)
                valor = "acumCargo_37="
                PrintLine(1, TAB(0), valor)
                valor = "codCateg_38=" & vCodigoCateg
                PrintLine(1, TAB(0), valor)
                ' vrSalFx_39 is written as the salario_base text exactly as it came from the
                ' database, with no number formatting.
                valor = "vrSalFx_39=" & vSalarioFixo
                PrintLine(1, TAB(0), valor)
                valor = "undSalFixo_40=" & vUnidadeSalFixo
                PrintLine(1, TAB(0), valor)
                valor = "dscSalVar_41="
                PrintLine(1, TAB(0), valor)
                valor = "tpContr_42=" & vTipoContrato
                PrintLine(1, TAB(0), valor)
                valor = "dtTerm_43="
                PrintLine(1, TAB(0), valor)
                valor = "objDet_44="
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_45=" & vTipoInscricao
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_46=" & vNumeroInscricaoEmpresa
                PrintLine(1, TAB(0), valor)
                valor = "descComp_47="
                PrintLine(1, TAB(0), valor)
                valor = "tpLograd_48="
                PrintLine(1, TAB(0), valor)
                valor = "dscLograd_49="
                PrintLine(1, TAB(0), valor)
                valor = "nrLograd_50="
                PrintLine(1, TAB(0), valor)
                valor = "complemento_51="
                PrintLine(1, TAB(0), valor)
                valor = "bairro_52="
                PrintLine(1, TAB(0), valor)
                valor = "cep_53="
                PrintLine(1, TAB(0), valor)
                valor = "codMunic_54="
                PrintLine(1, TAB(0), valor)
                valor = "uf_55="
                PrintLine(1, TAB(0), valor)
                If vQtdHrsSem <> String.Empty Then
                    valor = "qtdHrsSem_56=" & vQtdHrsSem
                    PrintLine(1, TAB(0), valor)
                End If
                valor = "tpJornada_57=" & vTipoJornada
                PrintLine(1, TAB(0), valor)
                valor = "tmpParc_58=" & vTempoParcial
                PrintLine(1, TAB(0), valor)
                If vHorarioNoturno <> String.Empty Then
                    valor = "horNoturno_59=" & vHorarioNoturno
                    PrintLine(1, TAB(0), valor)
                End If
                ' dscJorn_60 carries the whole weekday schedule built earlier, on one line.
                valor = "dscJorn_60=" & vDescJornada
                PrintLine(1, TAB(0), valor)
                valor = "nrProcJud_61="
                PrintLine(1, TAB(0), valor)
                valor = "INCLUIROBSERVACAO_74"
                PrintLine(1, TAB(0), valor)
                valor = "observacao_62="
                PrintLine(1, TAB(0), valor)
                valor = "SALVAROBSERVACAO_74"
                PrintLine(1, TAB(0), valor)
                valor = "INCLUIRTREICAP_75"
                PrintLine(1, TAB(0), valor)
                valor = "codTreiCap_63="
                PrintLine(1, TAB(0), valor)
                valor = "SALVARTREICAP_75"
                PrintLine(1, TAB(0), valor)
                valor = "SALVARS2206"
                PrintLine(1, TAB(0), valor)

            ElseIf vTipoDeEvento = 2 Then


                valor = "INCLUIRS2206"
                PrintLine(1, TAB(0), valor)
                ' This branch differs from the first only in indRetif_4=2 and in sending the
                ' receipt checked at the start as nrRecibo_5.
                valor = "indRetif_4=2"
                PrintLine(1, TAB(0), valor)
                valor = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), valor)
                valor = "tpAmb_6=" & CInt(vAmbiente)
                PrintLine(1, TAB(0), valor)
                valor = "procEmi_7=1"
                PrintLine(1, TAB(0), valor)
                valor = "verProc_8=" & CInt(vVersao)
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_10=" & CInt(vTipoIdentificacao)
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_11=" & vNumeroIdentificacao1
                PrintLine(1, TAB(0), valor)
                valor = "cpfTrab_13=" & vCpfColaborador
                PrintLine(1, TAB(0), valor)
                valor = "matricula_15=" & vMatricula
                PrintLine(1, TAB(0), valor)
                valor = "dtAlteracao_17=" & Format(CDate(vDataEvento), "yyyy-MM-dd")
                PrintLine(1, TAB(0), valor)
                valor = "dtEf_18="
                PrintLine(1, TAB(0), valor)
                valor = "dscAlt_19="
                PrintLine(1, TAB(0), valor)
                valor = "tpRegPrev_22=" & vTipoRegimePrevidencia
                PrintLine(1, TAB(0), valor)
                valor = "tpRegJor_23=" & vRegimeTrabalho
                PrintLine(1, TAB(0), valor)
                valor = "natAtividade_24=" & vTipoAtividadeExterior
                PrintLine(1, TAB(0), valor)
                valor = "dtBase_25="
                PrintLine(1, TAB(0), valor)
                valor = "cnpjSindCategProf_26=" & vNumeroInscricao
                PrintLine(1, TAB(0), valor)
                valor = "justProrr_27="
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_28="
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_29="
                PrintLine(1, TAB(0), valor)
                valor = "tpPlanRP_30="
                PrintLine(1, TAB(0), valor)
                valor = "indTetoRGPS_31="
                PrintLine(1, TAB(0), valor)
                valor = "indAbonoPerm_32="
                PrintLine(1, TAB(0), valor)
                valor = "nmCargo_33=" & vCBO
                PrintLine(1, TAB(0), valor)
                valor = "CBOCargo_34=" & vCodigoCBO
                PrintLine(1, TAB(0), valor)
                valor = "nmFuncao_35="
                PrintLine(1, TAB(0), valor)
                valor = "CBOFuncao_36="
                PrintLine(1, TAB(0), valor)
                valor = "acumCargo_37="
                PrintLine(1, TAB(0), valor)
                valor = "codCateg_38=" & vCodigoCateg
                PrintLine(1, TAB(0), valor)
                valor = "vrSalFx_39=" & vSalarioFixo
                PrintLine(1, TAB(0), valor)
                valor = "undSalFixo_40=" & vUnidadeSalFixo
                PrintLine(1, TAB(0), valor)
                valor = "dscSalVar_41="
                PrintLine(1, TAB(0), valor)
                valor = "tpContr_42=" & vTipoContrato
                PrintLine(1, TAB(0), valor)
                valor = "dtTerm_43="
                PrintLine(1, TAB(0), valor)
                valor = "objDet_44="
                PrintLine(1, TAB(0), valor)
                valor = "tpInsc_45=" & vTipoInscricao
                PrintLine(1, TAB(0), valor)
                valor = "nrInsc_46=" & vNumeroInscricaoEmpresa
                PrintLine(1, TAB(0), valor)
                valor = "descComp_47="
                PrintLine(1, TAB(0), valor)
                valor = "tpLograd_48="
                PrintLine(1, TAB(0), valor)
                valor = "dscLograd_49="
                PrintLine(1, TAB(0), valor)
                valor = "nrLograd_50="
                PrintLine(1, TAB(0), valor)
                valor = "complemento_51="
                PrintLine(1, TAB(0), valor)
                valor = "bairro_52="
                PrintLine(1, TAB(0), valor)
                valor = "cep_53="
                PrintLine(1, TAB(0), valor)
                valor = "codMunic_54="
                PrintLine(1, TAB(0), valor)
                valor = "uf_55="
                PrintLine(1, TAB(0), valor)
                If vQtdHrsSem <> String.Empty Then
                    valor = "qtdHrsSem_56=" & vQtdHrsSem
                    PrintLine(1, TAB(0), valor)
                End If
                valor = "tpJornada_57=" & vTipoJornada
                PrintLine(1, TAB(0), valor)
                valor = "tmpParc_58=" & vTempoParcial
                PrintLine(1, TAB(0), valor)
                If vHorarioNoturno <> String.Empty Then
                    valor = "horNoturno_59=" & vHorarioNoturno
                    PrintLine(1, TAB(0), valor)
                End If
                valor = "dscJorn_60=" & vDescJornada
                PrintLine(1, TAB(0), valor)
                valor = "nrProcJud_61="
                PrintLine(1, TAB(0), valor)
                valor = "INCLUIROBSERVACAO_74"
                PrintLine(1, TAB(0), valor)
                valor = "observacao_62="
                PrintLine(1, TAB(0), valor)
                valor = "SALVAROBSERVACAO_74"
                PrintLine(1, TAB(0), valor)
                valor = "INCLUIRTREICAP_75"
                PrintLine(1, TAB(0), valor)
                valor = "codTreiCap_63="
                PrintLine(1, TAB(0), valor)
                valor = "SALVARTREICAP_75"
                PrintLine(1, TAB(0), valor)
                valor = "SALVARS2206"
                PrintLine(1, TAB(0), valor)

            ElseIf vTipoDeEvento = 3 Then

            End If

            ' The file must be closed, which flushes its buffered lines, before the converter
            ' reads it from disk. Errors from closing a number that is already closed are ignored,
            ' here and in the later repeats.
            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' The component check runs before conversion. A False result stops the method after
            ' the TX2 file is already on disk.
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' Conversion reads the .TX2 path. The next step expects its output in the same folder
            ' with the extension changed to .XML, so S2206_<stamp>.TX2 becomes S2206_<stamp>.XML.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' Signing takes the .XML file, and the send below reads S2206_<stamp>_as.XML from the
            ' same folder. Conversion, signing and sending must therefore keep this order and this
            ' naming.
            If tecnospeed_assinar_evento(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            Try

                ' Any exception from the send or from parsing its reply is caught below and
                ' recorded as status 500 instead of ending the method. That way the attempt is
                ' still logged.
                vResposta = tecnospeed_enviar_lote_eventos(Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)

                ' A literal 500 reply marks a communication failure. It leaves no receipt, so no
                ' batch query follows.
                If vResposta = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    vStatus = "500"
                    vDescStatus = "Erro no serviço"
                    vCaminhoComprovante = ""
                    vReciboComprovante = ""
                Else
                    vStatus = "201"
                    ' Any other reply is split at the first |: the text after it is the status
                    ' description and the text before it is the receipt. For example, ABC123|Lote
                    ' recebido gives receipt ABC123 and description Lote recebido. Status 201 is
                    ' set without reading any code from the reply.
                    vDescStatus = Trim(Mid(vResposta, InStr(vResposta, "|") + 1, Len(vResposta)))
                    vCaminhoComprovante = ""
                    ' If the reply has no |, InStr returns 0 and the length becomes -1. Mid then
                    ' raises, and the Catch replaces the result with status 500.
                    vReciboComprovante = Trim(Mid(vResposta, 1, InStr(vResposta, "|") - 1))
                End If

            Catch ex As Exception
                vStatus = "500"
                vDescStatus = "Erro no serviço"
                vCaminhoComprovante = ""
                vReciboComprovante = ""
            End Try

            ' The batch query runs only when a receipt was parsed. Its reply overwrites vResposta,
            ' and an empty reply makes the method end with the generation error after the database
            ' rows are written.
            If vReciboComprovante <> String.Empty Then

                ' The query is passed the receipt, the event code and 0; only its reply text is
                ' used.
                vResposta = tecnospeed_consultar_lote_eventos(vReciboComprovante, "2206", 0)

            End If

            ' The stored path points at the signed file, whatever the outcome of the send.
            vCaminhoXML = Diretorio & "\S2206\" & Format(vDataAtual, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")


            '######## INSERT NA TABELA DO ESOCIAL ########

            sSql = "Insert Into arquivo_esocial_s_2206 ("
            ' The log row is written for both outcomes, so failed sends are recorded with
            ' codigo_geracao 500. codigo_retorno, descricao_retorno, data_retorno and
            ' protocolo_envio start as NULL. data_envio gets the current time, and id_lote gets
            ' the receipt, which is empty when none came back.
            sSql = sSql & "matricula, "
            sSql = sSql & "data_alteracao, "
            sSql = sSql & "usuario, "
            sSql = sSql & "data_geracao, "
            sSql = sSql & "diretorio_geracao, "
            sSql = sSql & "nome_arquivo, "
            sSql = sSql & "codigo_geracao, "
            sSql = sSql & "descricao_geracao, "
            sSql = sSql & "codigo_retorno, "
            sSql = sSql & "descricao_retorno, "
            sSql = sSql & "data_envio, "
            sSql = sSql & "data_retorno, "
            sSql = sSql & "protocolo_envio "
            sSql = sSql & ", id_lote "
            sSql = sSql & ") Values ( "
            ' matricula receives the id passed in, which equals vMatricula.
            sSql = sSql & "'" & vIdColaborador & "', "
            sSql = sSql & "'" & Format(CDate(vDataEvento), "yyyy-MM-dd") & "', "
            ' In text values, backslashes and single quotes are both doubled so MySQL reads them
            ' literally. For example, a description containing it's is sent as 'it''s'.
            sSql = sSql & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            sSql = sSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            ' The path's backslashes and single quotes are doubled so MySQL stores the folder names as written.
            sSql = sSql & "'" & EscaparSql(vCaminhoXML) & "', "
            sSql = sSql & "'" & NomeArquivo & "', "
            sSql = sSql & "'" & vStatus & "', "
            sSql = sSql & "'" & Replace(Replace(vDescStatus, "\", "\\"), "'", "''") & "', "
            sSql = sSql & "NULL, "
            sSql = sSql & "NULL, "
            sSql = sSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sSql = sSql & "NULL, "
            sSql = sSql & "NULL "
            sSql = sSql & ", '" & Replace(Replace(vReciboComprovante, "\", "\\"), "'", "''") & "' "
            sSql = sSql & ") "

            ' If the insert fails, the default cursor is restored and the eventosEsocial update is
            ' skipped. The files stay on disk with no log row.
            If Not classMySQL.Executar(sSql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If

            ' The event row chosen by vPkey is linked to this file id and to event 2206, for
            ' failed sends as well as successful ones. pkey is escaped the same way as the other
            ' text values.
            sSql = "Update eventosEsocial "
            sSql = sSql & "SET "
            sSql = sSql & "id_arquivo_esocial = '" & vIdArquivoEsocial & "', "
            sSql = sSql & "evento_arquivo_esocial = '2206' "

            sSql = sSql & "WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            If Not classMySQL.Executar(sSql, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If


            ' The outcome is checked only after both database writes, so the log records failures
            ' too. A 500 status, or an empty reply from the send or batch query, ends with False.
            If vStatus = "500" Or vResposta = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' Only status 201, set when a reply without a communication error was parsed, reaches
            ' the success message.
            If Not vStatus = "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Folha.Net")

            Return True

        Catch ex As Exception
            ' The outer handler first releases file number 1, because an exception may arrive
            ' while the TX2 file is still open. It then shows the exception text.
            Try
                FileClose(1)
            Catch

            End Try
            ' An exception that arrives before the insert, such as a bad date or a non-numeric
            ' setting, leaves no log row for the attempt.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
