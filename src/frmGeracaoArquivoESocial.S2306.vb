' Builds, sends and records one eSocial S-2306 event for a single collaborator. It reads the
' employer's CNPJ and legal nature, the collaborator's registration, job and salary data, and the
' environment settings from the database, then checks each required value. The values are written
' as key=value lines into a TX2 text file, which is converted to XML, signed and sent as an event
' batch through the helper routines; the returned protocol is then used to query the batch. After
' the send, whatever its outcome, a row is inserted into arquivo_esocial_s_2306 and the matching
' eventosEsocial row is linked to the table id, and only then is success or failure reported. Each
' failed check shows a message box and returns False.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports GemBox.Spreadsheet
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

#Region "Evento S-2306 - Trabalhador Info. Contr. Trabalhador - Alteração Contratual"

    ''' <summary>
    ''' Returns True only when every step succeeds and the send reports code 201. vTipoDeEvento 2
    ''' produces a retification that needs vRecibo; any other value produces an original event.
    ''' vPkey selects the eventosEsocial row that gets linked at the end.
    ''' </summary>
    Public Function GerarS2306(vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        Try

            ' header do arquivo no leiaute do tx2

            '#ESOCIAL.S2306 => Nome da seção e versão do leiaute S2306 do esocial
            '
            'id1_2=ID1123456789012345678901234567890123456789 => Identificação única da transação
            '
            'indRetif_4=1 => {
            '                1 => Arquivo Original
            '                2 => Arquivo Retificador
            '                }
            'nrRecibo_5= => Número do recibo do arquivo a ser retificado. Preencher com o número do 
            '                  recibo do arquivo a ser retificado. Só deve ser preenchido se o campo 
            '                  "Tipo de Arquivo" do lote for igual a "2"
            '
            'tpAmb_6=2      => {
            '                 1 => Produção
            '                 2 => Produção - Dados Reais
            '                 3 => Produção - Dados Fictícios
            '                 }
            'procEmi_7=1    => {
            '                 1 => Aplicação do Empregador
            '                 }
            'verProc_8=1    => Versão válida do programa gerador do arquivo. Usar número inteiro
            'tpInsc_10=1    => Tipo de Inscrição
            '                  {
            '                  1 => CNPJ
            '                  2 => CPF
            '                  3 = CAEPF
            '
            'nrInsc_11=1 => Número de Inscrição
            'cpfTrab_13=1 => Número da inscrição do trabalhador
            'matricula_54=1
            'codCateg_15=1
            'dtAlteracao_17=1
            'natAtividade_18=1
            'nmCargo_55=1
            'CBOCargo_56=1
            'nmFuncao_57=1
            'CBOFuncao_58=1
            'vrSalFx_24=1
            'undSalFixo_25=1
            'dscSalVar_26=1
            'tpRegPrev_59=1
            'indPrevMJ_60=1
            'indRemunCargo_61=1
            'SJ_62=1
            'SINDICALIZADO
            'natEstagio_28=4
            'nivEstagio_29=1
            'areaAtuacao_30=1
            'nrApol_31=1
            'SEGUROESTAG
            'dtPrevTerm_33=1
            'cnpjInstEnsino_35=1
            'nmRazao_36=1
            'dscLograd_37=1
            'nrLograd_38=1
            'bairro_39=1
            'cep_40=1
            'codMunic_41=1
            'uf_42=1
            'cnpjAgntInteg_44=1
            'CPFSUPERVISOR_53


            NomeArquivo = "S2306_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            ' The name is the event code plus a yyyyMMddHHmmss stamp. NomeArquivo and
            ' NomeArquivoRetorno are not declared in this method, so they outlive the call and
            ' hold the last generated name.
            NomeArquivo &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            ' The extension is added last, after the return-file name has been derived from the
            ' bare stem, so that name ends in _retorno.xml and not .TX2_retorno.xml.
            NomeArquivo &= ".TX2"


            Dim vID = String.Empty
            Dim vTipoDeInscricao = "1"
            Dim vNumeroDeInscricao = String.Empty
            Dim vNumeroDeCpf = String.Empty
            Dim vTipoDeAmbiente = "1"
            Dim vIdentificadorDoProgramGerador = "1"
            ' This is only a starting value; it is replaced by the configured prefixo column when
            ' the settings row is read.
            Dim vVersaoDoProgramaGerador = Application.ProductVersion
            Dim vSqlEmpregador = String.Empty
            Dim rsEmpregador As New ADODB.Recordset
            ' These are legal nature codes without the dash. For any of them, nrInsc is reduced to
            ' the CNPJ root.
            Dim vNaturezaJuridicaEntidadesEmpregadora = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vNaturezaDaEmpresa = String.Empty
            Dim vIdentificadorDoVersaoProcessoEmissaoDoEvento = "1"
            Dim vCpfColaborador = String.Empty
            Dim vTemVinculoEmpregaticio = 0
            Dim vMatricula As String = String.Empty
            Dim vIdentificadorUnicoTransacao As String = "723"
            Dim vDataAlteracaoDadosCadastrais As String = String.Empty
            Dim vNaturezaDaAtividadeDoTrabalhador = "1"
            Dim vNomeCargo As String = String.Empty
            Dim vCboCargo As String = String.Empty
            Dim vValorSalarioFixo As String = String.Empty
            Dim vUnidadeDePagamento = "5"
            Dim vNisTrabalhador As String = String.Empty
            Dim vCodigoCargo As String = String.Empty
            Dim vIdTabela As Long = 0
            Dim vCodigoGeracao As String = String.Empty
            Dim vDescricaoGeracao As String = String.Empty
            Dim vRetorno As String = String.Empty
            Dim vDiretorioGeracao As String = String.Empty
            Dim vResultado As String = String.Empty
            Dim vMsg As String = String.Empty
            Dim vIdLote As String = String.Empty
            Dim vLinha As String = String.Empty
            Dim vAmbiente As String = String.Empty
            Dim vProtocoloEnvio As String = String.Empty


            ' Retification is rejected before any database work when there is no receipt number to
            ' put in nrRecibo_5.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    Return False
                End If
            End If

            ' obter numero do cnpj e natureza juridica no sql geral
            vSqlEmpregador = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            ' A single Recordset object is reused for every query in this method, so it is closed
            ' after each block before the next Consultar fills it again.
            If classMySQL.Consultar(vSqlEmpregador, rsEmpregador, True, True) Then
                If Not rsEmpregador.EOF Then
                    ' The dash is removed so that a value such as 101-5 matches the list entry
                    ' 1015. The list is wrapped in commas, and so is the value, so that a code
                    ' like 104 cannot match inside 1040.
                    vNaturezaDaEmpresa = Replace(rsEmpregador.Fields("nat_juridica").Value, "-", "")
                    ' When the nature is one of the listed codes, nrInsc is cut to the first 8
                    ' characters of the CNPJ. Otherwise the whole trimmed CNPJ is sent.
                    If vNaturezaDaEmpresa <> String.Empty AndAlso ("," & vNaturezaJuridicaEntidadesEmpregadora & ",").Contains("," & vNaturezaDaEmpresa & ",") Then
                        vNumeroDeInscricao = Mid(rsEmpregador.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vNumeroDeInscricao = rsEmpregador.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            If Not rsEmpregador Is Nothing Then rsEmpregador.Close()
            ' An empty inscription means that either the Empresa query returned no row or the CNPJ
            ' column was blank; the event cannot be built without it.
            If vNumeroDeInscricao = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' verificar se o colaborador tem vinculo empregaticio
            vSqlEmpregador = "Select * From " & classPrincipal.mySqlDataBase & ".`colaborador`"
            ' This query only tests whether the collaborator exists with a category other than 1.
            ' A NULL id_categoria counts as 0 and therefore passes.
            vSqlEmpregador &= "Where id = " & vIdColaborador & " "
            vSqlEmpregador &= "And IfNull(id_categoria,0) <> 1 "
            If classMySQL.Consultar(vSqlEmpregador, rsEmpregador, True, True) Then
                If Not rsEmpregador.EOF Then
                    vTemVinculoEmpregaticio = 1
                End If
            End If
            If Not rsEmpregador Is Nothing Then rsEmpregador.Close()
            ' The flag stays 0 when the row is missing or when its category is 1, and in both
            ' cases generation stops.
            If vTemVinculoEmpregaticio = 0 Then
                MsgBox("Colaborador tem vínculo empregatício. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If


            ' obter dados do colaborador para geração do arquivo
            vSqlEmpregador = "Select c.cpf As cpfTrab, c.id As matricula, c.dtAlteracao, c.descricao_cbo As nmCargo, "
            vSqlEmpregador &= "cbo.cbo As CBOCargo, c.salario_base As vrSalFx, c.pis_pasep As nisTrab, c.id_cbo As codCargo "
            vSqlEmpregador &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
            ' Because of the inner join, a collaborator without a matching cbo row returns no
            ' record. All fields then stay empty, and the CPF check below stops first.
            vSqlEmpregador &= "Inner Join " & classPrincipal.mySqlDataBase & ".`cbo` cbo On c.id_cbo = cbo.id "
            vSqlEmpregador &= "Where c.id = " & vIdColaborador & " "

            If classMySQL.Consultar(vSqlEmpregador, rsEmpregador, True, True) Then
                If Not rsEmpregador.EOF Then

                    vCpfColaborador = DesFormatar(rsEmpregador.Fields("cpfTrab").Value.ToString.Trim)
                    ' The value returned by DesFormatar must be exactly 11 characters. The
                    ' recordset is closed here because the method returns before the shared close
                    ' below.
                    If Not vCpfColaborador.Trim.Length = 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical, "Folha.Net")
                        rsEmpregador.Close()
                        Return False
                    End If

                    ' The matricula field is the collaborator id itself, so it is the same value
                    ' later stored in the matricula column of the log table.
                    vMatricula = rsEmpregador.Fields("matricula").Value.ToString.Trim

                    vDataAlteracaoDadosCadastrais = Mid(rsEmpregador.Fields("dtAlteracao").Value.ToString.Trim, 1, 10)
                    ' The first 10 characters are taken as dd/MM/yyyy and reordered into
                    ' yyyy-MM-dd for dtAlteracao_17. For example, the text 07/03/yyyy becomes
                    ' yyyy-03-07.
                    If vDataAlteracaoDadosCadastrais <> String.Empty Then vDataAlteracaoDadosCadastrais = Mid(vDataAlteracaoDadosCadastrais, 7, 4) & "-" & Mid(vDataAlteracaoDadosCadastrais, 4, 2) & "-" & Mid(vDataAlteracaoDadosCadastrais, 1, 2)

                    vNomeCargo = rsEmpregador.Fields("nmCargo").Value.ToString.Trim

                    ' The code is left-padded to six digits, so 51410 becomes 051410. A blank
                    ' column becomes 000000, which means the empty check below fires only when no
                    ' row was read.
                    vCboCargo = rsEmpregador.Fields("CBOCargo").Value.ToString.Trim.PadLeft(6, "0")

                    vValorSalarioFixo = rsEmpregador.Fields("vrSalFx").Value.ToString.Trim

                    vNisTrabalhador = rsEmpregador.Fields("nisTrab").Value.ToString.Trim
                    vCodigoCargo = rsEmpregador.Fields("codCargo").Value.ToString.Trim

                End If
            End If
            If Not rsEmpregador Is Nothing Then rsEmpregador.Close()

            ' These checks run in a fixed order, and the first missing value decides the message.
            ' Each one returns before any file or folder is created.
            If vCpfColaborador = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vMatricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vDataAlteracaoDadosCadastrais = String.Empty Then
                MsgBox("Data de alteração das informações do colaborador não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vNomeCargo = String.Empty Then
                MsgBox("Descrição do cargo do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vCboCargo = String.Empty Then
                MsgBox("CBO do cargo do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vValorSalarioFixo = String.Empty Then
                MsgBox("Salário do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vNisTrabalhador = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If
            If vCodigoCargo = String.Empty Then
                MsgBox("Código do cargo não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' The ID is "ID1", then the inscription number, then a 14-digit yyyyMMddHHmmss stamp,
            ' then 00000. An 8-character root is padded with 000000 so the ID keeps the same
            ' length as with a full 14-character CNPJ: 3 + 14 + 14 + 5 = 36 characters.
            vID = "ID1"
            If Len(vNumeroDeInscricao) = 8 Then
                vNumeroDeCpf = "0".PadLeft(6, "0")
                vID &= vNumeroDeInscricao & vNumeroDeCpf
            Else
                vID &= vNumeroDeInscricao
            End If

            vID &= Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            vID &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vNumeroDeCpf = "0".PadLeft(5, "0")
            vID &= vNumeroDeCpf

            ' The returned id becomes a folder level in the output path and the value written into
            ' eventosEsocial. A result of 0 stops generation.
            vIdTabela = VerificarUltimoArquivoEnviado(2306)
            If vIdTabela = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' The date is captured once so that every path built below uses the same ddMMyyyy
            ' folder, even if the later steps run past midnight.
            Dim vDataGeracao As Date = Date.Now

            ' criar os diretorios caso nao existam - S2306/data/idTabela/Envio
            If Not System.IO.Directory.Exists(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\") Then
                ' The layout is Diretorio\S2306\ddMMyyyy\idTabela\Envio\, and CreateDirectory also
                ' creates any missing parent folders.
                System.IO.Directory.CreateDirectory(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\")
            End If

            ' Delete the file if it exists.
            If File.Exists(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & NomeArquivo) Then
                ' A file with the same name exists only if a generation ran in the same second. It
                ' is removed so that the Output open below starts from an empty file.
                File.Delete(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & NomeArquivo)
            End If

            ' obter tipo de ambiente e versao da tabela
            vSqlEmpregador = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(vSqlEmpregador, rsEmpregador, True, True) Then
                If Not rsEmpregador.EOF Then
                    ' Only the first two characters are kept; they are converted to an integer
                    ' when tpAmb_6 is written.
                    vAmbiente = Strings.Left(rsEmpregador.Fields("ambiente").Value.ToString.Trim, 2)
                    vVersaoDoProgramaGerador = IIf(IsDBNull(rsEmpregador.Fields("prefixo").Value), "", rsEmpregador.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    rsEmpregador.Close()
                    Return False
                End If
            End If
            If Not rsEmpregador Is Nothing Then rsEmpregador.Close()
            ' The conversion forces the prefix to a numeric value, so "03" is stored back as "3".
            ' An empty prefix falls back to "1".
            If vVersaoDoProgramaGerador <> String.Empty Then
                vVersaoDoProgramaGerador = CType(vVersaoDoProgramaGerador, Integer)
            Else
                vVersaoDoProgramaGerador = "1"
            End If

            Try
                ' File number 1 is closed first in case an earlier run left it open. The exception
                ' raised when it is not open is ignored.
                FileClose(1)
            Catch ex As Exception
            End Try

            FileOpen(1, Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' The converter reads the block between INCLUIRS2306 and SALVARS2306, with one
            ' key=value pair per line. The number after each underscore follows the field
            ' numbering of the layout listed at the top of the method.
            vLinha = "INCLUIRS2306" ' declaracao de inicio de identificacao do evento e operacao
            PrintLine(1, TAB(0), vLinha)
            ' Only a retification writes nrRecibo_5. An original event writes indRetif_4=1 and
            ' omits the receipt line.
            If vTipoDeEvento = 2 Then
                vLinha = "indRetif_4=2"
                PrintLine(1, TAB(0), vLinha)
                vLinha = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), vLinha)
            Else
                vLinha = "indRetif_4=1"
                PrintLine(1, TAB(0), vLinha)
            End If
            ' If the settings query failed and vAmbiente is still empty, this conversion throws.
            ' The outer Catch then closes file 1 and shows the error.
            vLinha = "tpAmb_6=" & CType(vAmbiente, Integer)
            PrintLine(1, TAB(0), vLinha)
            vLinha = "procEmi_7=1"
            PrintLine(1, TAB(0), vLinha)
            vLinha = "verProc_8=" & CType(vVersaoDoProgramaGerador, Integer)
            PrintLine(1, TAB(0), vLinha)
            vLinha = "tpInsc_10=" & CType(vTipoDeInscricao, Integer)
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nrInsc_11=" & vNumeroDeInscricao
            PrintLine(1, TAB(0), vLinha)
            vLinha = "cpfTrab_13=" & vCpfColaborador
            PrintLine(1, TAB(0), vLinha)
            vLinha = "matricula_54=" & vMatricula
            PrintLine(1, TAB(0), vLinha)
            ' Fields that have no data source in this method are still written, with empty values,
            ' so each key is present in the file.
            vLinha = "codCateg_15=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "dtAlteracao_17=" & vDataAlteracaoDadosCadastrais
            PrintLine(1, TAB(0), vLinha)
            vLinha = "natAtividade_18=" & vNaturezaDaAtividadeDoTrabalhador
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nmCargo_55=" & vNomeCargo
            PrintLine(1, TAB(0), vLinha)
            vLinha = "CBOCargo_56=" & vCboCargo
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nmFuncao_57=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "CBOFuncao_58=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "vrSalFx_24=" & vValorSalarioFixo
            PrintLine(1, TAB(0), vLinha)
            vLinha = "undSalFixo_25=" & vUnidadeDePagamento
            PrintLine(1, TAB(0), vLinha)
            vLinha = "dscSalVar_26=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "tpRegPrev_59=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "tpRegPrev_60=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "indRemunCargo_61=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "tpRegPrev_62=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "natEstagio_28=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nivEstagio_29=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "areaAtuacao_30=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nrApol_31=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "dtPrevTerm_33=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "cnpjInstEnsino_35=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nmRazao_36=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "dscLograd_37=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "nrLograd_38=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "bairro_39=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "cep_40=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "codMunic_41=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "uf_42=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "cnpjAgntInteg_44=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "cpfSupervisor_53=" & ""
            PrintLine(1, TAB(0), vLinha)
            vLinha = "SALVARS2306" ' declaracao de fim de identificacao do evento e operacao
            PrintLine(1, TAB(0), vLinha)

            ' The file must be closed before conversion so the converter reads the complete
            ' content from disk.
            FileClose(1)

            ' The steps run in a fixed order: configure the component, convert the TX2 into a .XML
            ' file with the same base name, sign that .XML, and send. The send reads the path
            ' ending in _as.XML, so the signing step must leave the signed file there.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' assinar o arquivo XML
            If Not tecnospeed_assinar_evento(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' enviar o arquivo xml assinado para o sistema tecnospeed
            Try
                ' "500" is the sentinel for a communication failure. Any other reply is treated as
                ' "protocol|description".
                vRetorno = tecnospeed_enviar_lote_eventos(Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If vRetorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vCodigoGeracao = "500"
                    vDescricaoGeracao = "Erro no serviço"
                    vIdLote = ""
                    vProtocoloEnvio = ""
                Else
                    vCodigoGeracao = "201"
                    ' For example, a reply of ABC123|Lote recebido gives the description "Lote
                    ' recebido" and the protocol "ABC123".
                    vDescricaoGeracao = Trim(Mid(vRetorno, InStr(vRetorno, "|") + 1, Len(vRetorno)))
                    vIdLote = ""
                    ' If the reply contains no "|", InStr returns 0 and Mid receives a length of
                    ' -1. That raises an exception, which the Catch below records as code 500.
                    vProtocoloEnvio = Trim(Mid(vRetorno, 1, InStr(vRetorno, "|") - 1))
                End If
            Catch ex As Exception
                vCodigoGeracao = "500"
                vDescricaoGeracao = "Erro no serviço"
                vIdLote = ""
                vProtocoloEnvio = ""
            End Try


            ' The batch is queried only when a protocol was obtained. Its result replaces
            ' vRetorno, and that result is what the empty-reply check near the end tests.
            If vProtocoloEnvio <> String.Empty Then
                vRetorno = tecnospeed_consultar_lote_eventos(vProtocoloEnvio, "2306", 0)
            End If

            ' inserir registro sqlgeral para gravacao do arquivo gerado
            vDiretorioGeracao = Diretorio & "\S2306\" & Format(vDataGeracao, "ddMMyyyy") & "\" & vIdTabela & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The log row is inserted before the outcome is checked, so failed sends are also
            ' recorded, with code 500 and an empty protocol. Return code, return description,
            ' return date and batch id are left NULL at insert.
            vSqlEmpregador = "Insert Into arquivo_esocial_s_2306 ("
            vSqlEmpregador &= "matricula, "
            vSqlEmpregador &= "data_alteracao, "
            vSqlEmpregador &= "usuario, "
            vSqlEmpregador &= "data_geracao, "
            vSqlEmpregador &= "diretorio_geracao, "
            vSqlEmpregador &= "nome_arquivo, "
            vSqlEmpregador &= "codigo_geracao, "
            vSqlEmpregador &= "descricao_geracao, "
            vSqlEmpregador &= "codigo_retorno, "
            vSqlEmpregador &= "descricao_retorno, "
            vSqlEmpregador &= "data_envio, "
            vSqlEmpregador &= "data_retorno, "
            vSqlEmpregador &= "protocolo_envio, "
            vSqlEmpregador &= "id_lote "
            vSqlEmpregador &= ") Values ( "
            vSqlEmpregador &= "'" & vIdColaborador & "', "
            ' The yyyy-MM-dd text built earlier is parsed by CDate and formatted back into the
            ' same layout for the SQL date literal.
            vSqlEmpregador &= "'" & Format(CDate(vDataAlteracaoDadosCadastrais), "yyyy-MM-dd") & "', "
            ' Backslashes are doubled and quotes doubled so the login fits inside a single-quoted
            ' SQL literal; the description, protocol and pkey below get the same treatment.
            vSqlEmpregador &= "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            vSqlEmpregador &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSqlEmpregador &= "'" & EscaparSql(vDiretorioGeracao) & "', "
            vSqlEmpregador &= "'" & NomeArquivo & "', "
            vSqlEmpregador &= "'" & vCodigoGeracao & "', "
            vSqlEmpregador &= "'" & Replace(Replace(vDescricaoGeracao, "\", "\\"), "'", "''") & "', "
            vSqlEmpregador &= "NULL, "
            vSqlEmpregador &= "NULL, "
            vSqlEmpregador &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSqlEmpregador &= "NULL, "
            vSqlEmpregador &= "NULL, "
            vSqlEmpregador &= "'" & Replace(Replace(vProtocoloEnvio, "\", "\\"), "'", "''") & "' "
            vSqlEmpregador &= ") "
            If Not classMySQL.Executar(vSqlEmpregador, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' atualizar registro
            vSqlEmpregador = "Update eventosEsocial " &
            "SET id_arquivo_esocial = '" & vIdTabela & "', " &
            "evento_arquivo_esocial = '2306' " &
            "WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            ' The eventosEsocial row identified by vPkey is linked to the table id and the event
            ' code. It runs after the insert, so a failure here leaves the log row in place.
            If Not classMySQL.Executar(vSqlEmpregador, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' validar o arquivo de retorno
            If vCodigoGeracao = "500" Or vRetorno = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            End If
            ' Only the value 201, set when the send succeeded, reaches the success message.
            If vCodigoGeracao <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation, "Folha.Net")
            Return True

        Catch ex As Exception
            ' File number 1 is closed again because the exception may have been raised while the
            ' TX2 was still open; any error from closing is ignored.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

End Class
