' Builds, sends and logs one S-5003 (FGTS) eSocial event for a single employee and period.
' GerarS5003 reads the employer from Empresa, the employee's FGTS base from the payroll tables and
' the environment settings from configuracoes_esocial. It then writes key=value lines to a TX2
' file under Diretorio\S5003\ddMMyyyy\id_lote\Envio and passes that file through the tecnospeed_*
' methods in a fixed order: configure, convert to XML, sign, send, query. The send result is
' stored in arquivo_esocial_s_5003 and linked to the eventosEsocial row given by vPkey. Most
' checks show a message box and return False, and EscaparSql escapes text placed inside SQL
' quotes.
Imports System.IO
Imports Modulos.classPrincipal

Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

    ''' <summary>
    ''' Returns True only when the send produced code 201 and both database writes succeeded.
    ''' vindApuracao 0 selects the monthly run; any other value selects the other run. vReciboOrigem
    ''' is written as nrRecArqBase and stored with vEventoOrigem in the log table.
    ''' </summary>
    Public Function GerarS5003(vIdColaborador As Integer, vperApur As String, vindApuracao As Integer, vReciboOrigem As String, vEventoOrigem As Integer, Optional vPkey As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        Try

            ' Definir o nome do arquivo
            NomeArquivo = "S5003_" & Year(Today) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            ' The name has one-second resolution, for example S5003_yyyyMMddHHmmss.TX2. A second
            ' run within the same second gets the same name, and that run deletes the earlier file
            ' further down.
            NomeArquivo &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivo &= ".TX2"

            Dim cnpj_empregador As String = String.Empty
            Dim data_inicio_obrigatoriedade As String = "1"

            Dim chave As String = String.Empty
            Dim fim_validade As String = String.Empty

            Dim origem As String = "1"                              ' 1 SERP, 2 Governo, 3 web. Avaliar para deixar o campo na tela de parametros
            Dim versao As String = "1"                              ' No momento enquanto não homologamos tudo, deixar em 1, depois avaliar 1 homologado, 2 testes

            Dim nome_sistema As String = "Folha.Net v" & Application.ProductVersion
            Dim id_sistema As String = String.Empty
            Dim campo As ADODB.Recordset = New ADODB.Recordset
            Dim sql As String = String.Empty

            Dim lista_nat_juridica As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim nat_juridica As String = String.Empty

            Dim cnpj_base As String = String.Empty
            Dim cpf_trabaldor As String = String.Empty
            Dim codigo_lotacao As String = String.Empty
            Dim matricula As String = String.Empty
            Dim cod_categ As String = "101"
            Dim tipo_insc As String = "1"
            Dim indIncid As String = "1"
            Dim remFGTS As String = String.Empty
            Dim tpValor As String = String.Empty
            Dim dpsFGTS As String = String.Empty
            Dim codRubr As String = String.Empty
            Dim ideTabRubr As String = String.Empty
            Dim vrRubr As String = String.Empty
            Dim tpProc As String = String.Empty
            Dim nrProc As String = String.Empty


            Dim id_lote As Long = 0

            Dim codigo_envio As String = String.Empty
            Dim descricao_envio As String = String.Empty
            Dim Proximo_arquivo As String = String.Empty
            Dim Recibo_envio_TLSV As String = String.Empty
            Dim protocolo_envio As String = String.Empty
            Dim Data_geracao_envio As String = String.Empty
            Dim dataFechamento As String = String.Empty
            Dim data_ultima_folha As String = String.Empty
            Dim dataGeracao As String = String.Empty
            Dim codigo_eSocial As String = String.Empty

            Dim data_aux As DateTime

            ' The integer is compared with "2" through VB conversion. Type 2 needs the receipt of
            ' the event it refers to, and an empty one means none was found.
            If vTipoDeEvento = "2" Then

                If vReciboOrigem = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    GerarS5003 = False
                    Exit Function
                End If

            End If

            Dim perApurOrigem As String = DesFormatar(vperApur)
            Dim perApur As String = DesFormatar(vperApur)
            Dim indApuracao As String

            If vindApuracao = 0 Then

                indApuracao = "31"                      ' Tipo do evento • 31 = FGTS Mensal (S-5003) | 32 = FGTS Rescisão (S-5003)

            Else

                indApuracao = "32"

            End If

            ' vindApuracao 0 gives tpValor 11 and writes indApuracao=1 to the file. Any other
            ' value gives tpValor 12 and indApuracao=2.
            If vindApuracao = 0 Then

                tpValor = "11"

            Else

                tpValor = "12"

            End If

            ' Consultar dados da empresa
            sql = "Select * From " & mySqlDataBase & ".`Empresa`"
            ' Only the first Empresa row is read. campo is the one recordset used by every query
            ' in this method.
            If Modulos.classMySQL.Consultar(sql, campo, True, True) Then
                If Not campo.EOF Then

                    nat_juridica = Replace(campo.Fields("nat_juridica").Value, "-", "")

                    ' When nat_juridica is one of lista_nat_juridica, only the first 8 characters of
                    ' the CNPJ are kept; otherwise, an empty code too, the full CNPJ.
                    If nat_juridica <> String.Empty AndAlso InStr(lista_nat_juridica, nat_juridica) > 0 Then
                        cnpj_empregador = Mid(campo.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        cnpj_empregador = (campo.Fields("cnpj").Value).ToString.Trim
                    End If

                    codigo_eSocial = (campo.Fields("id").Value).ToString.Trim

                End If
            End If
            ' The recordset is closed after each query so the next Consultar can reuse it.
            If campo IsNot Nothing Then campo.Close()
            ' Consultar dados da empresa

            If cnpj_empregador = "" Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            ' Empresa.id is the value written to the file as codLotacao, which is why the message
            ' speaks of the lotação.
            If codigo_eSocial = "" Then
                MsgBox("Código da lotação não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            sql = "Select f.cpf As cpfTrab, c.id As matricula, "
            ' remFGTS is valor * 100 / quantidade with two decimals. For example, valor 3000 and
            ' quantidade 8 give 37500.00. A null or zero quantidade makes MySQL return NULL, which
            ' reads back as an empty string and stops the method at the base-of-calculation check.
            sql &= "CAST((IfNull(fo.valor,0) * 100) / IfNull(fo.quantidade,0) As Decimal(12,2)) As remFGTS "

            sql &= "From " & mySqlDataBase & ".`folha` f "
            sql &= "Inner Join " & mySqlDataBase & ".`folha_det` fo ON f.id_colaborador = fo.id_colaborador  "
            sql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON f.id_colaborador = c.id "

            ' vIdColaborador is an Integer, so it is concatenated without quotes.
            sql &= "Where f.id_colaborador = " & vIdColaborador & " "

            If vindApuracao = 0 Then
                ' Monthly runs match ano_mes against the whole period. Other runs match the year,
                ' its first 4 characters.
                sql &= "And fo.ano_mes = '" & EscaparSql(vperApur) & "' "
            Else
                sql &= "And Left(fo.ano_mes, 4) = '" & EscaparSql(Mid(vperApur, 1, 4)) & "' "
            End If

            sql &= "And descricao = 'FGTS' "

            ' Only the first matching row is used. When the joins return several FGTS rows, the
            ' rest are ignored.
            If Modulos.classMySQL.Consultar(sql, campo, True, True) Then
                If Not campo.EOF Then
                    cpf_trabaldor = DesFormatar((campo.Fields("cpfTrab").Value).ToString.Trim)
                    ' After DesFormatar, the CPF must be exactly 11 characters. The recordset is
                    ' closed here because Exit Function skips the shared Close below.
                    If cpf_trabaldor.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        campo.Close()
                        GerarS5003 = False
                        Exit Function
                    End If
                    matricula = (campo.Fields("matricula").Value).ToString.Trim
                    remFGTS = (campo.Fields("remFGTS").Value).ToString.Trim
                End If
            End If
            If campo IsNot Nothing Then campo.Close()

            ' An empty CPF means the query failed or returned no row. Matrícula and remFGTS are
            ' checked the same way.
            If cpf_trabaldor = "" Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            If matricula = "" Then
                MsgBox("Matrícula do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            If remFGTS = "" Then
                MsgBox("Base de cálculo do FGTS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            ' ID
            chave = "ID1"

            ' An 8-character base CNPJ is padded with six zeros, so the prefix after "ID1" is 14
            ' characters, the same length as a 14-digit CNPJ. The result is "ID1" + 14 digits +
            ' yyyyMMddHHmmss + "00000".
            If Len(cnpj_empregador) = 8 Then
                cnpj_base = New String("0", 6)
                chave &= cnpj_empregador.Trim & cnpj_base.Trim
            Else
                chave &= cnpj_empregador.Trim
            End If

            chave &= Year(Today)
            chave &= Today.Month.ToString.PadLeft(2, "0")
            chave &= Today.Day.ToString.PadLeft(2, "0")
            chave &= TimeOfDay.Hour.ToString.PadLeft(2, "0")
            chave &= TimeOfDay.Minute.ToString.PadLeft(2, "0")
            chave &= TimeOfDay.Second.ToString.PadLeft(2, "0")

            fim_validade = New String("0", 5)
            chave &= fim_validade.Trim

            ' The returned id names the output folder and is saved to both tables. Zero is treated
            ' as "not found".
            id_lote = VerificarUltimoArquivoEnviado(5003)

            If id_lote = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            'Observar se está em ambiente de teste, homologação ou produção
            data_aux = System.DateTime.Now

            ' data_aux is read once, so every path built below uses the same ddMMyyyy folder, even
            ' when the run crosses midnight.
            If Not System.IO.Directory.Exists(Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\")
            End If

            If File.Exists(Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & NomeArquivo)
            End If

            Dim ambiente As String = String.Empty

            sql = "Select * From configuracoes_esocial "

            If Modulos.classMySQL.Consultar(sql, campo, True, True) Then

                If (Not campo.EOF) Then

                    ambiente = Strings.Left(campo.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A DBNull prefixo becomes an empty string and then defaults to 1 below.
                    id_sistema = IIf(IsDBNull(campo.Fields("prefixo").Value), "", campo.Fields("prefixo").Value)

                Else

                    ' This message only appears when the query succeeds but returns no row. If
                    ' Consultar itself fails, the method continues with id_sistema set to 1.
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    campo.Close()
                    GerarS5003 = False
                    Exit Function

                End If

            End If
            If campo IsNot Nothing Then campo.Close()

            If id_sistema <> "" Then
                ' CInt normalises the prefix, so "007" becomes "7". A non-numeric prefix throws,
                ' and the outer Catch handles it.
                id_sistema = CInt(id_sistema)
            Else
                id_sistema = "1"
            End If

            ' Closes file number 1 in case an earlier run left it open. An error from that close
            ' is ignored.
            Try : FileClose(1) : Catch ex As System.Exception : End Try

            ' OpenMode.Output creates the file, or empties it if it already exists.
            FileOpen(1, Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & NomeArquivo, OpenMode.Output)

            Dim DadosArquivo As String = String.Empty

            ' The record runs from INCLUIRS5003 to SALVARS5003, one key=value per line. Fields
            ' with no data are still written as "key=".
            DadosArquivo = "INCLUIRS5003"
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrRecArqBase=" & vReciboOrigem
            PrintLine(1, TAB(0), DadosArquivo)

            If vindApuracao = 0 Then

                DadosArquivo = "indApuracao=1"
                PrintLine(1, TAB(0), DadosArquivo)

            Else
                DadosArquivo = "indApuracao=2"
                PrintLine(1, TAB(0), DadosArquivo)
            End If

            DadosArquivo = "perApur=" & vperApur
            PrintLine(1, TAB(0), DadosArquivo)

            ' CInt turns "1" into 1, so the line is tpInsc=1.
            DadosArquivo = "tpInsc=" & CInt(tipo_insc)
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrInsc=" & cnpj_empregador
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "cpfTrab=" & cpf_trabaldor
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dtVenc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "classTrib="
            PrintLine(1, TAB(0), DadosArquivo)

            ' tpInsc, nrInsc, codRubr, ideTabRubr, vrRubr and nrProc appear more than once. The
            ' file has no group markers, so only the order of these lines places each repeated
            ' key.
            DadosArquivo = "tpInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "codLotacao=" & codigo_eSocial
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpLotacao="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "matricula=" & matricula
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "codCateg=" & cod_categ
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "categOrig="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpRegTrab="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "remunSuc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dtDeslig="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "mtvDeslig="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dtTerm="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "mtvDesligTSV="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrInsc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "matricAnt="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dtAdm="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpValor=" & tpValor
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "indIncid=" & indIncid
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "remFGTS=" & remFGTS
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dpsFGTS="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "codRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "ideTabRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "vrRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrProc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "perRef="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpAcConv="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "tpValorE="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "indIncidE="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "remFGTSE="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "dpsFGTSE="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "codRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "ideTabRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "vrRubr="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrProc="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "nrProcJud="
            PrintLine(1, TAB(0), DadosArquivo)

            DadosArquivo = "SALVARS5003"
            PrintLine(1, TAB(0), DadosArquivo)

            ' The file must be closed before conversion, because the converter reads it from disk
            ' by path.
            FileClose(1)

            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            ' The names chain through the next steps: the TX2 is converted to a .XML of the same
            ' name, that XML is signed, and the signed file ends in _as.XML, which is the one
            ' sent.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\" & "S5003" & "\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If

            If tecnospeed_assinar_evento(Diretorio & "\" & "S5003" & "\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            End If


            Try


                ' The send returns "500" on a communication error. Otherwise the text is split at
                ' "|": "ABC|Lote recebido" gives protocolo_envio "ABC" and descricao_envio "Lote
                ' recebido". Without a "|", Mid gets a negative length and throws, and the Catch
                ' below records code 500.
                Recibo_envio_TLSV = Me.tecnospeed_enviar_lote_eventos(Diretorio & "\" & "S5003" & "\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)

                If Recibo_envio_TLSV = "500" Then

                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")

                    codigo_envio = "500"
                    descricao_envio = "Erro no serviço"

                    Proximo_arquivo = ""
                    protocolo_envio = ""

                Else

                    codigo_envio = "201"
                    descricao_envio = Trim(Mid(Recibo_envio_TLSV, InStr(Recibo_envio_TLSV, "|") + 1, Len(Recibo_envio_TLSV)))

                    Proximo_arquivo = ""
                    protocolo_envio = Trim(Mid(Recibo_envio_TLSV, 1, InStr(Recibo_envio_TLSV, "|") - 1))

                End If

            Catch ex As Exception

                codigo_envio = "500"
                descricao_envio = "Erro no serviço"

                Proximo_arquivo = ""
                protocolo_envio = ""

            End Try

            ' The batch is queried only when a protocol was obtained.
            If protocolo_envio <> "" Then

                Recibo_envio_TLSV = Me.tecnospeed_consultar_lote_eventos(protocolo_envio, "5003", 0)

            End If

            ' The full path of the signed file is what gets stored as diretorio_geracao.
            dataFechamento = Diretorio & "\S5003\" & Format(data_aux, "ddMMyyyy") & "\" & id_lote & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            sql = "Insert Into arquivo_esocial_s_5003 ("

            sql &= "recibo_origem, "
            sql &= "evento_origem, "

            sql &= "usuario, "
            sql &= "data_geracao, "
            sql &= "diretorio_geracao, "
            sql &= "nome_arquivo, "

            sql &= "codigo_geracao, "
            sql &= "descricao_geracao, "

            sql &= "codigo_retorno, "
            sql &= "descricao_retorno, "

            sql &= "data_envio, "
            sql &= "data_retorno, "
            sql &= "protocolo_envio, "

            sql &= "id_lote "

            sql &= ") Values ( "

            sql &= "'" & vReciboOrigem & "', "
            sql &= "'" & vEventoOrigem & "', "

            sql &= "'" & EscaparSql(usuario.login) & "', "
            sql &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql &= "'" & EscaparSql(dataFechamento) & "', "
            sql &= "'" & NomeArquivo & "', "
            sql &= "'" & codigo_envio & "', "
            sql &= "'" & EscaparSql(descricao_envio) & "', "
            sql &= "NULL, "
            sql &= "NULL, "
            sql &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql &= "NULL, "

            If Proximo_arquivo <> "." Then
                sql &= "'" & EscaparSql(Proximo_arquivo) & "', "
            Else
                sql &= "NULL, "
            End If

            sql &= "'" & EscaparSql(protocolo_envio) & "' "
            sql &= ") "

            ' The log row is inserted even when the send failed with code 500, so failed attempts
            ' are recorded too.
            If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                GerarS5003 = False
                Exit Function
            End If

            ' Links the event row to this lote. With the default empty vPkey, the WHERE clause
            ' matches pkey = ''.
            sql = "Update eventosEsocial SET id_arquivo_esocial = '" & id_lote & "', evento_arquivo_esocial = '5003' WHERE pkey = '" & EscaparSql(vPkey) & "' "
            If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                GerarS5003 = False
                Exit Function
            End If

            ' The user only sees the outcome here, after both writes. Code 500 returns False; 201
            ' reports success.
            If codigo_envio = "500" Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                GerarS5003 = False
                Exit Function
            Else
                If codigo_envio <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    GerarS5003 = False
                    Exit Function
                Else
                    MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                End If
            End If

            GerarS5003 = True

        Catch ex As Exception
            ' Any exception still unhandled ends here. File number 1 is closed if it is still
            ' open.
            Try : FileClose(1) : Catch : End Try
            ' Any exception not handled earlier, including a CInt failure on the prefixo, ends
            ' here with its message and a False result.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GerarS5003 = False
        End Try

    End Function

    ''' <summary>
    ''' Escapes text for single-quoted MySQL literals. Backslashes are doubled because MySQL treats
    ''' them as escapes by default, and quotes are doubled. For example, C:\pasta\a'b becomes
    ''' C:\\pasta\\a''b. Nothing returns "".
    ''' </summary>
    Private Function EscaparSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
