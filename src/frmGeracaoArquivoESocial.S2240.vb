' Builds, converts, signs and sends an eSocial S-2240 event for one employee, then records the
' attempt in the database. GerarS2240 reads the company record and the employee's harmful-agent
' record, and stops with a message box at the first missing required value. It then writes a TX2
' text file of key=value lines through VB file number 1, under a dated folder keyed by the next
' eSocial file id. The file is handed in order to component helpers that configure, convert it to
' XML, sign it, send the signed file and query the returned lot. Shared values NomeArquivo,
' NomeArquivoRetorno, Diretorio and mySqlDataBase are read or set along the way, and the file must
' be closed before conversion starts.
Imports Modulos
Imports Modulos.classGeral
Imports Modulos.classPrincipal
Imports ADODB
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared.TableLogOnInfo
Imports CrystalDecisions.Shared.TableLogOnInfos
Imports CrystalDecisions.Shared.ConnectionInfo
Imports System.Xml
Imports System.Xml.XPath

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the send yields a lot id, the lot query returns a non-empty result,
    ''' and both database writes succeed; every other path shows a message box and returns False.
    ''' vTipoDeEvento 2 writes a rectification that needs vRecibo, while any other value writes an
    ''' original event. vPkey selects the eventosEsocial row that is linked to the generated file.
    ''' </summary>
    Public Function GerarS2240(ByVal vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            Dim vIdentificadorDoArquivo As String
            Dim vTipoInscricao As String
            Dim vNumeroInscricao As String
            Dim vZeros As String
            Dim vTipoAmbiente As String
            Dim vProcessoEmissao As String
            Dim vVersaoDoProcesso As String
            Dim vSQL As String
            Dim RsEmpresa As ADODB.Recordset
            Dim vRubricas As String
            Dim voEmpresa As String
            Dim vcodCateg As String
            Dim voCpf As String
            Dim voMatricula As String
            Dim vDtIniCondicao As String
            Dim vLocalAmb As String
            Dim vDscSetor As String
            Dim vDscAtivDes As String
            Dim vCodAgNoc As String
            Dim vDscAgNoc As String
            Dim vTpAval As String
            Dim vUtilizEPC As String
            Dim vUtilizEPCIntVar As String
            Dim vEficEpc As String
            Dim vUtilizEPI As String
            Dim vUtilizEPIIntVar As String
            Dim vCpfResp As String
            Dim vIdeOC As String
            Dim vNrOC As String
            Dim vUfOC As String
            Dim vIdArquivoEsocial As Long
            Dim vCodigoRetorno As String
            Dim vDescricaoRetorno As String
            Dim vRetornoEnvio As String
            Dim vDiretorio As String
            Dim vCnpj As String
            Dim vDataInicioCondicao As String
            Dim vDescricaoRetornoWs As String
            Dim vRetorno As String
            Dim vNomeDoCampo As String
            Dim vAmbiente As String
            Dim vIndRetif As String
            Dim vIdLoteOrigem As String
            Dim vDocAvalEpi As String

            ' The base name is the prefix plus the current date and the time to the second, each
            ' part zero-padded, so hour 9, minute 5, second 7 add "090507". Two runs within the
            ' same second produce the same name.
            NomeArquivo = "S2240_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' The return name is taken from the base name before ".TX2" is appended, so the two
            ' names share the same timestamp stem.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            vIdentificadorDoArquivo = String.Empty
            ' Inscription type is fixed at 1 and is written to both the employer block (tpInsc_10)
            ' and the workplace block (tpInsc_92).
            vTipoInscricao = "1"
            vNumeroInscricao = String.Empty
            vZeros = String.Empty
            vTipoAmbiente = "1"
            vProcessoEmissao = "1"
            ' This default is replaced by the configuration prefix read further down, and an empty
            ' prefix then becomes "1".
            vVersaoDoProcesso = "Folha.Net v" & Application.ProductVersion
            vSQL = String.Empty
            RsEmpresa = New ADODB.Recordset
            vRubricas = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            voEmpresa = String.Empty
            vcodCateg = "1"
            voCpf = String.Empty
            voMatricula = String.Empty
            vDtIniCondicao = String.Empty
            ' The environment location is fixed at 1 for every event this method writes.
            vLocalAmb = "1"
            vDscSetor = String.Empty
            vDscAtivDes = String.Empty
            vCodAgNoc = String.Empty
            vDscAgNoc = String.Empty
            ' The evaluation type is fixed at 2 and is written for every agent code except
            ' 09.01.001.
            vTpAval = "2"
            vUtilizEPC = String.Empty
            vUtilizEPCIntVar = String.Empty
            vEficEpc = String.Empty
            vUtilizEPI = String.Empty
            vUtilizEPIIntVar = String.Empty
            vCpfResp = String.Empty
            vIdeOC = String.Empty
            vNrOC = String.Empty
            vUfOC = String.Empty
            vIdArquivoEsocial = 0
            vCodigoRetorno = String.Empty
            vDescricaoRetorno = String.Empty
            vRetornoEnvio = String.Empty
            vDiretorio = String.Empty
            vCnpj = String.Empty
            vDataInicioCondicao = String.Empty
            vDescricaoRetornoWs = String.Empty
            vRetorno = String.Empty
            vNomeDoCampo = String.Empty
            vAmbiente = String.Empty
            vIndRetif = String.Empty
            vIdLoteOrigem = String.Empty
            vDocAvalEpi = String.Empty

            ' A rectification must point at the receipt of the event it corrects, so an empty
            ' receipt stops the run before any query is made.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                End If
            End If

            'Buscar CNPJ da empresa
            '--------------------------------------------------------------------------------------
            vSQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            ' Only the first row of the company table is read.
            If classMySQL.Consultar(vSQL, RsEmpresa) = True Then
                If RsEmpresa.EOF = False Then
                    voEmpresa = Replace(RsEmpresa.Fields("nat_juridica").Value, "-", "")
                    vCnpj = ((RsEmpresa.Fields("cnpj").Value).ToString.Trim)
                    ' The employer inscription is the first eight characters of the trimmed CNPJ;
                    ' for an unformatted "12345678000190" this gives "12345678". The full CNPJ is
                    ' kept separately for the workplace inscription.
                    vNumeroInscricao = Mid(((RsEmpresa.Fields("cnpj").Value).ToString.Trim), 1, 8)
                End If
            End If
            ' The same recordset object is reused for all three queries, so it is closed after
            ' each one before being opened again.
            If RsEmpresa IsNot Nothing Then
                RsEmpresa.Close()
            End If
            ' This stays empty both when the query fails and when the company table has no rows.
            If vNumeroInscricao = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Buscar informações do colaborador
            '-------------------------------------------------------------------------------------
            vSQL = "Select c.cpf As cpfTrab, c.id As matricula, c.descricao_departamento As dscSetor, an.doc_aval_epi, "
            vSQL += "an.dtIniCondicao, an.dscAtivDes, an.dscAtivDes, an.codAgNoc, an.dscAgNoc, an.utilizEPC, "
            ' The inner joins return no row when the employee has no harmful-agent record or its
            ' state code has no match in estado. In that case every field stays empty, and the
            ' first check below (the EPI document) is the one that stops the run. When several
            ' agent rows exist, only the first is used.
            vSQL += "an.eficEpc, an.utilizEPI, an.cpfRespFormatado As cpfResp, an.ideOC, an.nrOC, e.sigla as ufOC, dtIniCondicao "
            vSQL += "From " & mySqlDataBase & ".`colaborador` c "
            vSQL += "Inner Join " & mySqlDataBase & ".`colaborador_agente_nocivo` an ON c.id = an.id_colaborador "
            vSQL += "Inner Join " & mySqlDataBase & ".`estado` e ON an.ufoc = e.codigo_estado "
            vSQL += "Where an.id_colaborador = '" & vIdColaborador & "' "
            If classMySQL.Consultar(vSQL, RsEmpresa) = True Then
                If RsEmpresa.EOF = False Then
                    ' After DesFormatar the CPF must be exactly 11 characters long. The recordset
                    ' is closed here because the early return skips the shared close below.
                    voCpf = (DesFormatar((RsEmpresa.Fields("cpfTrab").Value).ToString.Trim))
                    If voCpf.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                        RsEmpresa.Close()
                        Return False
                    End If
                    voMatricula = (RsEmpresa.Fields("matricula").Value).ToString.Trim
                    vDscSetor = (RsEmpresa.Fields("dscSetor").Value).ToString.Trim
                    ' Only the first ten characters of the date text are kept, which drops any
                    ' time part that follows the date. The full text is kept separately in
                    ' vDataInicioCondicao for the database insert.
                    vDtIniCondicao = Mid((RsEmpresa.Fields("dtIniCondicao").Value).ToString.Trim, 1, 10)
                    vDscAtivDes = (RsEmpresa.Fields("dscAtivDes").Value).ToString.Trim
                    vCodAgNoc = (RsEmpresa.Fields("codAgNoc").Value).ToString.Trim
                    vDscAgNoc = (RsEmpresa.Fields("dscAgNoc").Value).ToString.Trim
                    vUtilizEPC = (RsEmpresa.Fields("utilizEPC").Value).ToString.Trim
                    vEficEpc = (RsEmpresa.Fields("eficEpc").Value).ToString.Trim
                    vUtilizEPI = (RsEmpresa.Fields("utilizEPI").Value).ToString.Trim
                    ' The responsible person's CPF goes through the same DesFormatar call as the
                    ' employee's, but its length is not checked.
                    vCpfResp = (DesFormatar((RsEmpresa.Fields("cpfResp").Value).ToString.Trim))
                    vIdeOC = (RsEmpresa.Fields("ideOC").Value).ToString.Trim
                    vNrOC = (RsEmpresa.Fields("nrOC").Value).ToString.Trim
                    vUfOC = (RsEmpresa.Fields("ufOC").Value).ToString.Trim
                    vDataInicioCondicao = (RsEmpresa.Fields("dtIniCondicao").Value).ToString.Trim
                    vDocAvalEpi = (RsEmpresa.Fields("doc_aval_epi").Value).ToString.Trim
                End If
            End If
            If RsEmpresa IsNot Nothing Then
                RsEmpresa.Close()
            End If
            ' The checks run in this order and only the first failure is reported, so fixing one
            ' missing field may reveal the next.
            If vDocAvalEpi = String.Empty Then
                MsgBox("Documento de avaliação do EPI não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If voCpf = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If voMatricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vDscSetor = String.Empty Then
                MsgBox("Descrição do setor não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vDtIniCondicao = String.Empty Then
                MsgBox("Data início da condição não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vDscAtivDes = String.Empty Then
                MsgBox("Descrição da atividade não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vCodAgNoc = String.Empty Then
                MsgBox("Código do Agente Nocivo não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            ' Only these agent codes require a description. The same list is repeated where
            ' dscAgNoc_95 is written, so both lists must be changed together.
            If vCodAgNoc = "01.01.001" Or
                    vCodAgNoc = "01.02.001" Or
                    vCodAgNoc = "01.03.001" Or
                    vCodAgNoc = "01.04.001" Or
                    vCodAgNoc = "01.05.001" Or
                    vCodAgNoc = "01.06.001" Or
                    vCodAgNoc = "01.07.001" Or
                    vCodAgNoc = "01.08.001" Or
                    vCodAgNoc = "01.09.001" Or
                    vCodAgNoc = "01.10.001" Or
                    vCodAgNoc = "01.12.001" Or
                    vCodAgNoc = "01.13.001" Or
                    vCodAgNoc = "01.14.001" Or
                    vCodAgNoc = "01.15.001" Or
                    vCodAgNoc = "01.16.001" Or
                    vCodAgNoc = "01.17.001" Or
                    vCodAgNoc = "01.18.001" Or
                    vCodAgNoc = "05.01.001" Then
                If vDscAgNoc = String.Empty Then
                    MsgBox("Descrição do Agente Nocivo não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                End If
            End If
            If vUtilizEPC = String.Empty Then
                MsgBox("Implementação do EPC não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            ' EPC efficacy is required only when the stored EPC use value is "2".
            If vUtilizEPC = "2" Then
                If vEficEpc = String.Empty Then
                    MsgBox("Eficácia do EPC não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                End If
            End If
            If vUtilizEPI = String.Empty Then
                MsgBox("Implementação do EPI não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vCpfResp = String.Empty Then
                MsgBox("CPF do responsável pelos registros ambientais não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vIdeOC = String.Empty Then
                MsgBox("Órgão da classe do responsável pelos registros ambientais não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vNrOC = String.Empty Then
                MsgBox("Número do registro do responsável pelos registros ambientais não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If vUfOC = String.Empty Then
                MsgBox("UF do registro do responsável pelos registros ambientais não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Identificador do arquivo, conforme manual, página 31.
            '-------------------------------------------------------------------------------
            vIdentificadorDoArquivo = "ID1"
            ' The identifier is "ID1", then the inscription padded to 14 characters with six zeros
            ' when it has eight digits, then yyyyMMddHHmmss, then five zeros. For root 12345678
            ' this gives 3 + 14 + 14 + 5 = 36 characters.
            If Len(vNumeroInscricao) = 8 Then
                vZeros = New String("0", 6)
                vIdentificadorDoArquivo = vIdentificadorDoArquivo & vNumeroInscricao & vZeros
            Else
                vIdentificadorDoArquivo = vIdentificadorDoArquivo & vNumeroInscricao
            End If
            vIdentificadorDoArquivo = vIdentificadorDoArquivo & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            vIdentificadorDoArquivo = vIdentificadorDoArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vZeros = New String("0", 5)
            vIdentificadorDoArquivo = vIdentificadorDoArquivo & vZeros

            ' The returned id names a folder level and is stored in eventosEsocial. Zero is
            ' treated as not found.
            vIdArquivoEsocial = VerificarUltimoArquivoEnviado(2240)
            If vIdArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ' The date is captured once so that every path built below uses the same day folder,
            ' even if the clock passes midnight during the run.
            Dim vDate As Date = Date.Now
            'Comparação necessária para saber se já existe diretório para gravação. Se não existe diretório, será criado.
            '----------------------------------------------------------------------------------------
            If Directory.Exists(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\") = False Then
                Directory.CreateDirectory(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\")
            End If
            'Se já existe registro, este será excluido para gerar um novo com todos os dados atualizados.
            '-----------------------------------------------------------------------
            If File.Exists(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo) Then
                ' An existing file with the same name, for example from a rerun within the same
                ' second, is removed before it is written again.
                File.Delete(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo)
            End If

            'eSocial/Configurações
            'Verifica se envia para o site de produção restrita ou de produção (homologação ou produção).
            '---------------------------------------------------------------------------------------------------
            vSQL = "Select * From configuracoes_esocial "
            ' Only the first configuration row is read. When the query itself fails, no message is
            ' shown here and the defaults set above remain.
            If classMySQL.Consultar(vSQL, RsEmpresa) = True Then
                If RsEmpresa.EOF = False Then
                    ' Only the first two characters of the trimmed environment text are kept, and
                    ' they are later passed to CInt. A value such as "2 - ..." therefore becomes
                    ' "2 " and then 2.
                    vAmbiente = Strings.Left((RsEmpresa.Fields("ambiente").Value).ToString.Trim, 2)
                    ' A NULL prefix becomes an empty string, which the step below turns into "1".
                    vVersaoDoProcesso = IIf(IsDBNull(RsEmpresa.Fields("prefixo").Value), "", RsEmpresa.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    RsEmpresa.Close()
                    Return False
                End If
            End If
            If RsEmpresa IsNot Nothing Then
                RsEmpresa.Close()
            End If
            If vVersaoDoProcesso <> String.Empty Then
                ' A non-numeric prefix makes CInt throw, and the outer handler then reports the
                ' error and returns False.
                vVersaoDoProcesso = CInt(vVersaoDoProcesso)
            Else
                vVersaoDoProcesso = "1"
            End If

            'Cria e grava arquivo. Abrirá para escrita e posicionará no final do arquivo.
            '-----------------------------------------------------------------------------
            Try
                ' File number 1 may still be open from an earlier run that stopped midway, so it
                ' is closed first and any error from that close is ignored.
                FileClose(1)
            Catch ex As Exception

            End Try
            ' Output mode creates the file or truncates it. Every PrintLine below appends one line
            ' to it.
            FileOpen(1, Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            'Lote eventos
            'Evento de inclusão
            '-------------------------------------------------------------------------------------------
            vNomeDoCampo = "INCLUIRS2240"
            ' The TX2 is a block from INCLUIRS2240 to SALVARS2240 with nested INCLUIR/SALVAR pairs
            ' for groups 153, 150, 151 and 152. Each field line must stay between the opening and
            ' closing lines of its group, so the order of the writes matters.
            PrintLine(1, TAB(0), vNomeDoCampo)

            ' Only value 2 produces a rectification with indRetif 2 plus the receipt number; any
            ' other value writes indRetif 1 with no receipt.
            If vTipoDeEvento = 2 Then
                'Indicador de retificação, página 49, nota 2.
                '--------------------------------------------------------------------------------------------
                vNomeDoCampo = "indRetif_4=2"
                PrintLine(1, TAB(0), vNomeDoCampo)

                'Número do recibo, página 49, nota 3.
                '----------------------------------------------------------------
                vNomeDoCampo = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), vNomeDoCampo)
            Else
                'Indicador de retificação, página 49, nota 2.
                '--------------------------------------------------------------------------------------------
                vNomeDoCampo = "indRetif_4=1"
                PrintLine(1, TAB(0), vNomeDoCampo)
            End If

            'Ambiente de geração do evento
            'Página 54, nota 6.
            '----------------------------------------------------------------
            vNomeDoCampo = "tpAmb_6=" & CInt(vAmbiente)
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Processo de emissão do evento.
            'Página 54, nota 7.
            '----------------------------------------------------------------
            vNomeDoCampo = "procEmi_7=1"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Versão do processo da empresa.
            'Página 54, nota 8.
            '----------------------------------------------------------------
            vNomeDoCampo = "verProc_8=" & CInt(vVersaoDoProcesso)
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Tipo de inscrição.
            'Página 97, nota 10.
            '----------------------------------------------------------------
            vNomeDoCampo = "tpInsc_10=" & CInt(vTipoInscricao)
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Número de inscrição.
            'Página 97, nota 11.
            '----------------------------------------------------------------
            vNomeDoCampo = "nrInsc_11=" & vNumeroInscricao
            ' The employer block gets the 8-digit root, while the workplace block below gets the
            ' full CNPJ.
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Dados do CPF.
            'Página 99, nota 13.
            '----------------------------------------------------------------
            vNomeDoCampo = "cpfTrab_13=" & voCpf
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Matrícula.
            'Página 102.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "matricula_15=" & voMatricula
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Categoria do colaborador.
            '-------------------------------------------------------------
            vNomeDoCampo = "codCateg_85="
            ' Fields left without a value are still written, as the key followed by "=" with
            ' nothing after it.
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Data de início da condição geradora da apresentação.
            'Página 72, nota 18.
            vNomeDoCampo = "dtIniCondicao_18=" & Format(CDate(vDtIniCondicao), "yyyy-MM-dd")
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Data de fim da condição geradora da apresentação.
            vNomeDoCampo = "dtFimCondicao_113="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Informações do ambiente.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "INCLUIRINFOAMB_153"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Identificação do local da avaliação.
            'Página 105.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "localAmb_90=" & vLocalAmb
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Setor onde o colaborador trabalha ou trabalhou.
            'Página 106.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "dscSetor_91=" & vDscSetor
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Local da atividade, pode ser CNPJ, CPF, CAEPF ou CNO.
            'Página 107.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "tpInsc_92=" & CInt(vTipoInscricao)
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Número de inscrição.
            'Página 107.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "nrInsc_93=" & vCnpj
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Salvar informações do ambiente.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "SALVARINFOAMB_153"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Descrição da atividade.
            'Página 51, nota 22.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "dscAtivDes_22=" & vDscAtivDes
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Descrição complementar.
            '-------------------------------------------------------------
            vNomeDoCampo = "obsCompl_84="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Informações de agentes nocivos.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "INCLUIRAGNOC_150"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Código do agente nocivo.
            'Página 59.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "codAgNoc_94=" & vCodAgNoc
            PrintLine(1, TAB(0), vNomeDoCampo)

            ' The description is written only for the same codes that required it during
            ' validation.
            If vCodAgNoc = "01.01.001" Or
                    vCodAgNoc = "01.02.001" Or
                    vCodAgNoc = "01.03.001" Or
                    vCodAgNoc = "01.04.001" Or
                    vCodAgNoc = "01.05.001" Or
                    vCodAgNoc = "01.06.001" Or
                    vCodAgNoc = "01.07.001" Or
                    vCodAgNoc = "01.08.001" Or
                    vCodAgNoc = "01.09.001" Or
                    vCodAgNoc = "01.10.001" Or
                    vCodAgNoc = "01.12.001" Or
                    vCodAgNoc = "01.13.001" Or
                    vCodAgNoc = "01.14.001" Or
                    vCodAgNoc = "01.15.001" Or
                    vCodAgNoc = "01.16.001" Or
                    vCodAgNoc = "01.17.001" Or
                    vCodAgNoc = "01.18.001" Or
                    vCodAgNoc = "05.01.001" Then
                'Descrição do agente nocivo.
                'Página 60.
                '------------------------------------------------------------------------------------------
                vNomeDoCampo = "dscAgNoc_95=" & vDscAgNoc
                PrintLine(1, TAB(0), vNomeDoCampo)
            End If

            ' The evaluation type line is left out only for code 09.01.001.
            If vCodAgNoc <> "09.01.001" Then
                'Tipo de avaliação do agente nocivo.
                'Página 60.
                '------------------------------------------------------------------------------------------
                vNomeDoCampo = "tpAval_96=" & vTpAval
                PrintLine(1, TAB(0), vNomeDoCampo)
            End If

            'Intensidade da concentração ou dose efetivamente captada.
            '-------------------------------------------------------------
            vNomeDoCampo = "intConc_97="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Limite de tolerância.
            '-------------------------------------------------------------
            vNomeDoCampo = "limTol_98="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Unidade de Medida.
            '-------------------------------------------------------------
            vNomeDoCampo = "unMed_99="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Técnica utilizada na medição.
            '-------------------------------------------------------------
            vNomeDoCampo = "tecMedicao_100="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Utilização de EPC.
            'Página 60.
            '------------------------------------------------------------------------------------------
            If vUtilizEPC = 1 Then
                vUtilizEPCIntVar = 0
            ElseIf vUtilizEPC = 2 Then
                vUtilizEPCIntVar = 1
            ElseIf vUtilizEPC = 3 Then
                vUtilizEPCIntVar = 2
            Else
                vUtilizEPCIntVar = 0
            End If
            If vUtilizEPI = 1 Then
                vUtilizEPIIntVar = 0
            ElseIf vUtilizEPI = 2 Then
                vUtilizEPIIntVar = 1
            ElseIf vUtilizEPI = 3 Then
                vUtilizEPIIntVar = 2
            Else
                vUtilizEPIIntVar = 0
            End If
            vNomeDoCampo = "utilizEPC_101=" & vUtilizEPCIntVar
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Eficácia do EPC.
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "eficEpc_102=" & vEficEpc
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Utilização de EPI.
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "utilizEPI_103=" & vUtilizEPIIntVar
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Eficácia do EPI.
            'Página 67.
            '------------------------------------------------------------------------------------------
            If vUtilizEPIIntVar = 2 Then
                vNomeDoCampo = "eficEpi_112=S"
                PrintLine(1, TAB(0), vNomeDoCampo)
            Else
                vNomeDoCampo = "eficEpi_112="
                PrintLine(1, TAB(0), vNomeDoCampo)
            End If

            'Informações de EPI.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "INCLUIREPI_151"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Documento de Avaliação de EPI.
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "docAval_110=" & vDocAvalEpi
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Salvar informações de EPI.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "SALVAREPI_151"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Verifica a medida de proteção coletiva elimina ou reduz a nocividade até limites de tolerância?.
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "medProtecao_104=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'A medida de proteção coletiva não atenua a intensidade ou reduz a nocividade aos limites de tolerância?
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "condFuncto_105=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'A eficácia de EPI foi comprovada por meio de estudo técnico para avaliação de sua efetividade?
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "usoInint_106=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'A periodicidade de troca foi definida segundo as recomendações expedidas pelo fabricante?
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "przValid_107=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'A empresa fornece ao trabalhador apenas o EPI adequado à sua atividade?
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "periodicTroca_108=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'A empresa implementa o programa de higienização?
            'Página 61.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "higienizacao_109=S"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Salvar informações de agentes nocivos.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "SALVARAGNOC_150"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Informações dos responsáveis por registros ambientais.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "INCLUIRRESPREG_152"
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Dados do responsável - CPF.
            'Página 66.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "cpfResp_86=" & vCpfResp
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Identificação do órgão da classe.
            'Página 66.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "ideOC_88=" & vIdeOC
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Órgão da classe.
            'Página 66, nota 3.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "dscOC_89="
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Número do registro do responsável perante o órgão em cujo conselho é feita a inscrição.
            'Página 66.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "nrOC_73=" & vNrOC
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Unidade da federação referente ao registro profissional.
            'Página 66.
            '------------------------------------------------------------------------------------------
            vNomeDoCampo = "ufOC_74=" & vUfOC
            PrintLine(1, TAB(0), vNomeDoCampo)

            'Salvar informações dos responsáveis por registros ambientais.
            '-------------------------------------------------------------------------------------
            vNomeDoCampo = "SALVARRESPREG_152"
            PrintLine(1, TAB(0), vNomeDoCampo)

            vNomeDoCampo = "SALVARS2240"
            PrintLine(1, TAB(0), vNomeDoCampo)

            ' Closing the file flushes it to disk, which must happen before the converter reads
            ' it.
            FileClose(1)

            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            ' The converter is expected to write the same name with ".XML", and the signer reads
            ' that name. The send step uses the "_as.XML" name, so the signed output is taken to
            ' be that file. These Replace calls match only the uppercase ".TX2" that NomeArquivo
            ' ends with.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            Else
                If tecnospeed_assinar_evento(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                    MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                Else
                    Try
                        'Função que envia o XML para o servidor do eSocial.
                        '-------------------------------------------------------------
                        vRetornoEnvio = tecnospeed_enviar_lote_eventos(Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                        If vRetornoEnvio = "500" Then
                            MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            vCodigoRetorno = "500"
                            vDescricaoRetorno = "Erro no serviço"
                            vRetorno = ""
                            vIdLoteOrigem = ""
                        Else
                            vCodigoRetorno = "201"
                            vDescricaoRetorno = Trim(Mid(vRetornoEnvio, InStr(vRetornoEnvio, "|") + 1, Len(vRetornoEnvio)))
                            vRetorno = ""
                            vIdLoteOrigem = Trim(Mid(vRetornoEnvio, 1, InStr(vRetornoEnvio, "|") - 1))
                        End If
                    Catch ex As Exception
                        vCodigoRetorno = "500"
                        vDescricaoRetorno = "Erro no serviço"
                        vRetorno = ""
                        vIdLoteOrigem = ""
                    End Try

                    ' The lot is queried only when a lot id was parsed. The query result replaces
                    ' vRetornoEnvio and is what the final success check tests.
                    If vIdLoteOrigem <> String.Empty Then
                        vRetornoEnvio = tecnospeed_consultar_lote_eventos(vIdLoteOrigem, "2240", 0)
                    End If

                    ' The path saved with the record points at the signed "_as.XML" file, not at
                    ' the TX2.
                    vDiretorio = Diretorio & "\S2240\" & Format(vDate, "ddMMyyyy") & "\" & vIdArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
                    ' The insert runs whatever the send outcome was, so failed attempts are also
                    ' recorded with code 500. The matricula column receives the employee id
                    ' parameter, and the send date is the current time while the return date and
                    ' protocol are NULL.
                    vSQL = "Insert Into arquivo_esocial_s_2240 ("
                    vSQL = vSQL & "matricula, "
                    vSQL = vSQL & "data_inicio_condicao, "
                    vSQL = vSQL & "usuario, "
                    vSQL = vSQL & "data_geracao, "
                    vSQL = vSQL & "diretorio_geracao, "
                    vSQL = vSQL & "nome_arquivo, "
                    vSQL = vSQL & "codigo_geracao, "
                    vSQL = vSQL & "descricao_geracao, "
                    vSQL = vSQL & "codigo_retorno, "
                    vSQL = vSQL & "descricao_retorno, "
                    vSQL = vSQL & "data_envio, "
                    vSQL = vSQL & "data_retorno, "
                    vSQL = vSQL & "protocolo_envio "
                    vSQL = vSQL & ", id_lote "
                    vSQL = vSQL & ") Values ( "
                    vSQL = vSQL & "'" & vIdColaborador & "', "
                    vSQL = vSQL & "'" & Format(CDate(vDataInicioCondicao), "yyyy-MM-dd") & "', "
                    ' Backslashes are doubled and single quotes doubled so that these values stay
                    ' valid inside MySQL string literals. The same escaping is applied to the
                    ' description and the lot id below.
                    vSQL = vSQL & "'" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
                    vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    vSQL = vSQL & "'" & EscaparSql(vDiretorio) & "', "
                    vSQL = vSQL & "'" & NomeArquivo & "', "
                    vSQL = vSQL & "'" & vCodigoRetorno & "', "
                    vSQL = vSQL & "'" & Replace(Replace(vDescricaoRetorno, "\", "\\"), "'", "''") & "', "
                    vSQL = vSQL & "NULL, "
                    vSQL = vSQL & "NULL, "
                    vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    vSQL = vSQL & "NULL, "
                    vSQL = vSQL & "NULL "
                    vSQL = vSQL & ", '" & Replace(Replace(vIdLoteOrigem, "\", "\\"), "'", "''") & "' "
                    vSQL = vSQL & ") "

                    If classMySQL.Executar(vSQL, True, True) = False Then
                        MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Me.Cursor = Cursors.Default
                        Return False
                    End If

                    'Insere o Id do arquivo_eSocial na tabela eSocial, para apresentar o número do documento no alerta.
                    '--------------------------------------------------------------------------------------------------------------------------
                    vSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & vIdArquivoEsocial & "', evento_arquivo_esocial = '2240' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
                    If classMySQL.Executar(vSQL, True, True) = False Then
                        MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Me.Cursor = Cursors.Default
                        Return False
                    End If

                    ' Both database writes have already been made at this point, so a False
                    ' returned here still leaves the inserted and updated rows in place. Success
                    ' requires code 201 together with a non-empty lot query result.
                    If vCodigoRetorno = "500" Or vRetornoEnvio = String.Empty Then
                        MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Return False
                    Else
                        If vCodigoRetorno <> "201" Then
                            MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Return False
                        Else
                            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Folha.Net")
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any unexpected exception is shown and returns False. File 1 is closed first in case
            ' the exception happened while it was open.
            Try
                FileClose(1)
            Catch exClose As Exception

            End Try
            ' The message shown is the exception's own text, and nothing is written to the
            ' database on this path.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
