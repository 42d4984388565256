' Builds one eSocial S-2210 accident communication for a collaborator, sends it, and records the
' outcome. GerarS2210 reads the company row and the collaborator's afastamento row through
' classMySQL, and stops with a message box and False at the first missing or malformed field. It
' then writes a key=value command file on VB file number 1 and passes that file to the component
' helpers for configuration, XML conversion, signing and batch sending. The send reply is split
' into protocol and message, logged as a new arquivo_esocial_s_2210 row, and linked to the queued
' eventosEsocial row by pkey. The form-level NomeArquivo, NomeArquivoRetorno, Diretorio,
' mySqlDataBase and usuario are set or read along the way.
Imports System.IO
Imports ADODB
Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

#Region "sinc"

#Region "S-2210 - Comunicação de Acidente de Trabalho (CAT)"


    ''' <summary>
    ''' Returns True only after the event was sent, logged and linked. Every other path shows a
    ''' message and returns False, including any exception caught by the outer handler.
    ''' vIdColaborador picks the afastamento rows. A non-empty vPkey narrows them to the queued
    ''' event's identificador and is also the key of the final eventosEsocial update. vTipoDeEvento
    ''' 2 marks a rectification, which needs vRecibo.
    ''' </summary>
    Public Function GerarS2210(ByVal vTipoMovimento As Integer, ByVal vIdColaborador As Integer, Optional vPkey As String = "", Optional vRecibo As String = "", Optional vTipoDeEvento As Integer = 1) As Boolean
        Try

            'PRIMEIRA PARTE S-2210

            Dim mIdentificacao As String
            Dim mTipoInscricao As String
            Dim mCnpj As String
            Dim mIdentificacaoX As String
            Dim mPrefixoArq As String
            Dim mSql As String
            Dim mRs As ADODB.Recordset
            Dim mNaturezasJuridicas As String
            Dim mCodigoNaturezaJuridica As String
            Dim mCpfEmpregado As String
            Dim mMatricula As String
            Dim mDataAcidente As String
            Dim mCodigoTipoAcidente As String
            Dim mHoraAcidente As String
            Dim mHorasTrabalhadas As String
            Dim mCodigoTipoCat As String
            Dim mHouveObito As String
            Dim mDataObito As String
            Dim mComunicadoPolicial As String
            Dim mCodigoGeradoraAcidente As String
            Dim mCodigoIniciativaCat As String
            Dim mCodigoLocalAcidente As String
            Dim mLogradouro As String
            Dim mNumeroEmpresa As String
            Dim mCepEmpresa As String
            Dim mIdMunicipio As String
            Dim mDescricaoEstado As String
            Dim mCodigoPais As String
            Dim mTipoInscricaoLocal As String
            Dim mCnpjEmpresa As String
            Dim mCodigoParteAtingida As String
            Dim mCodigoLateralidade As String
            Dim mCodigoAgenteCausador As String
            Dim mMedico As String
            Dim mIdeOC As String
            Dim mCrm As String
            Dim mUfCrm As String
            Dim mIdArquivoEsocial As Long
            Dim mRet As String
            Dim mErro As String
            Dim mInsExecutaHttpRetorno As String
            Dim mArquivoXmlGerado As String
            Dim mDataAfastamento As String
            Dim mIdEvento As String
            Dim mComando As String
            Dim mAmbiente As String
            Dim mProtocolo As String
            Dim mDataAtendimento As String
            Dim mHoraAtendimento As String
            Dim mIndicadorInternacao As String
            Dim mDuracaoTratamento As String
            Dim mIndicadorAfastamento As String
            Dim mIdCid As String
            Dim mIdVaucher As String
            Dim mNumeroAcidente As String
            ' Doubles each backslash and each single quote so a value can sit inside a quoted
            ' MySQL string literal, for example O'Neil\A becomes O''Neil\\A. It is used for every
            ' text value concatenated into the later lookup, insert and update statements.
            Dim mEscaparSql As Func(Of String, String) = Function(mValor As String) Replace(Replace(mValor, "\", "\\"), "'", "''")

            'Nome arquivos
            NomeArquivo = "S2210_" & CStr(Today.Year) & CStr(Today.Month).PadLeft(2, "0"c) & CStr(Today.Day).PadLeft(2, "0"c)
            NomeArquivo = NomeArquivo & CStr(TimeOfDay.Hour).PadLeft(2, "0"c) & CStr(TimeOfDay.Minute).PadLeft(2, "0"c) & CStr(TimeOfDay.Second).PadLeft(2, "0"c)
            ' The return name is derived before the extension is added, giving
            ' S2210_<stamp>_retorno.xml next to S2210_<stamp>.xml.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".xml"

            mIdentificacao = String.Empty
            mTipoInscricao = "1"
            mCnpj = String.Empty
            mIdentificacaoX = String.Empty
            ' This default is replaced by the prefixo column when configuracoes_esocial returns a
            ' row.
            mPrefixoArq = "Folha.Net v" & Application.ProductVersion
            mSql = String.Empty
            mRs = New ADODB.Recordset
            ' Comma-separated list of legal-nature codes. The company's code is searched in it
            ' with InStr to decide between the CNPJ root and the full CNPJ.
            mNaturezasJuridicas = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            mCodigoNaturezaJuridica = String.Empty
            mCpfEmpregado = String.Empty
            mMatricula = String.Empty
            mDataAcidente = String.Empty
            mCodigoTipoAcidente = String.Empty
            mHoraAcidente = String.Empty
            mHorasTrabalhadas = String.Empty
            mCodigoTipoCat = String.Empty
            mHouveObito = String.Empty
            mDataObito = String.Empty
            mComunicadoPolicial = String.Empty
            mCodigoGeradoraAcidente = String.Empty
            mCodigoIniciativaCat = String.Empty
            mCodigoLocalAcidente = String.Empty
            mLogradouro = String.Empty
            mNumeroEmpresa = String.Empty
            mCepEmpresa = String.Empty
            mIdMunicipio = String.Empty
            mDescricaoEstado = String.Empty
            ' Fixed values never read from the database: the country code written as pais_39, the
            ' inscription type of the accident site written as tpInsc_77, and the class-body type
            ' written as ideOC_60.
            mCodigoPais = "105"
            mTipoInscricaoLocal = "1"
            mCnpjEmpresa = String.Empty
            mCodigoParteAtingida = String.Empty
            mCodigoLateralidade = String.Empty
            mCodigoAgenteCausador = String.Empty
            mMedico = String.Empty
            mIdeOC = "1"
            mCrm = String.Empty
            mUfCrm = String.Empty
            mIdArquivoEsocial = 0
            mRet = String.Empty
            mErro = String.Empty
            mInsExecutaHttpRetorno = String.Empty
            mArquivoXmlGerado = String.Empty
            mDataAfastamento = String.Empty
            mIdEvento = String.Empty
            mComando = String.Empty
            mAmbiente = String.Empty
            mProtocolo = String.Empty
            mDataAtendimento = String.Empty
            mHoraAtendimento = String.Empty
            mIndicadorInternacao = String.Empty
            mDuracaoTratamento = String.Empty
            mIndicadorAfastamento = String.Empty
            mIdCid = String.Empty
            mIdVaucher = String.Empty
            mNumeroAcidente = String.Empty

            ' A rectification writes vRecibo as nrRecibo_5, so it cannot continue without a
            ' receipt number.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            'Dados da empresa
            mSql = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Modulos.classMySQL.Consultar(mSql, mRs, True, True) Then
                If Not mRs.EOF Then
                    ' Hyphens are removed before the list lookup, so a stored value such as 123-4
                    ' is compared as 1234.
                    mCodigoNaturezaJuridica = Replace(mRs("nat_juridica").Value, "-", "")
                    ' mCnpj keeps only the first 8 characters when the code is one of the list;
                    ' otherwise, an empty code too, the whole value is kept. That length decides
                    ' the layout of the ID at 403.
                    If mCodigoNaturezaJuridica <> String.Empty AndAlso InStr(mNaturezasJuridicas, mCodigoNaturezaJuridica) > 0 Then
                        mCnpj = Mid(mRs("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        mCnpj = mRs("cnpj").Value.ToString.Trim
                    End If
                    mCnpjEmpresa = DesFormatar(mRs("cnpj").Value.ToString.Trim)
                End If
            End If
            ' mRs is one Recordset reused for every query in this method, so it is closed after
            ' each read before the next Consultar call fills it.
            If Not mRs Is Nothing Then
                mRs.Close()
            End If

            If mCnpj = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Dados do colaborador
            mSql = "Select c.cpf, a.id, a.id_colaborador, a.data_acidente, a.codigo_tipoAcidente, a.hora_acidente, a.hora_trabalhadas, "
            ' Coalesce turns a NULL flag into 0, so houve_obito and comunicado_policial always
            ' come back as S or N and never empty.
            mSql = mSql & "a.codigo_tipoCat, Case When Coalesce(a.houve_obito,0)=1 Then 'S' Else 'N' End As houve_obito, "
            mSql = mSql & "a.data_obito, Case When Coalesce(a.comunicado_policial,0)=1 Then 'S' Else 'N' End As comunicado_policial, "
            mSql = mSql & "a.codigo_geradoraAcidente, a.codigo_iniciativaCat, a.codigo_localAcidente, "
            mSql = mSql & "(Select descricao_logradouro From " & mySqlDataBase & ".`empresa`) As descricao_logradouro, "
            mSql = mSql & "(Select numero From " & mySqlDataBase & ".`empresa`) As numero, "
            mSql = mSql & "(Select cep From " & mySqlDataBase & ".`empresa`) As cep, "
            mSql = mSql & "(Select id_municipio From " & mySqlDataBase & ".`empresa`) As id_municipio, "
            mSql = mSql & "(Select descricao_estado From " & mySqlDataBase & ".`empresa`) As descricao_estado, "
            mSql = mSql & "(Select cnpj From " & mySqlDataBase & ".`empresa`) As cnpj, "
            mSql = mSql & "a.codigo_parteAtingida, a.codigo_lateralidadeAtingida, a.codigo_agenteCausadoro, a.medico, a.crm, "
            mSql = mSql & "a.descricao_uf_crm, a.dataAfastamento, "
            mSql = mSql & "a.data_atendimento, "
            mSql = mSql & "a.horario_atendimento, "
            mSql = mSql & "a.indicador_internacao, "
            mSql = mSql & "a.duracao_tratamento, "
            mSql = mSql & "a.indicador_afastamento, "
            mSql = mSql & "a.id_cid "
            mSql = mSql & "From " & mySqlDataBase & ".`afastamento` a "
            mSql = mSql & "Inner Join " & mySqlDataBase & ".`colaborador` c ON a.id_colaborador = c.id "
            ' Only the first returned row is read. A queued event (vPkey) keeps its afastamento id
            ' as identificador, so that accident is read even when the collaborator has several.
            mSql = mSql & "Where a.id_colaborador = " & CStr(vIdColaborador)
            ' The pkey is bound as @p0 through ConsultarParametros rather than concatenated. When
            ' vPkey is empty there is no placeholder, and the value passed is not referenced.
            If vPkey <> String.Empty Then mSql = mSql & " And a.id = (Select identificador From " & mySqlDataBase & ".`eventosEsocial` Where pkey = @p0)"

            ' If the query fails, every field stays empty and the CPF check below stops the
            ' method.
            If Modulos.classMySQL.ConsultarParametros(mSql, mRs, vPkey) Then
                If Not mRs.EOF Then
                    mCpfEmpregado = DesFormatar(mRs("cpf").Value.ToString.Trim)
                    ' After DesFormatar the CPF must be exactly 11 characters. Anything else stops
                    ' the method before the remaining fields are read.
                    If mCpfEmpregado.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        mRs.Close()
                        Return False
                    End If
                Else
                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    mRs.Close()
                    Return False
                End If
                ' The matricula sent is the collaborator's id itself. mIdVaucher is the
                ' afastamento row id, stored later as cat and used to find an earlier authorized
                ' CAT.
                mMatricula = mRs("id_colaborador").Value.ToString.Trim
                '
                mIdVaucher = mRs("id").Value.ToString.Trim 'id unico do acidente/doença
                ' The first 10 characters of the value's string form keep only its date part, for
                ' example dd/MM/yyyy from dd/MM/yyyy HH:mm:ss. A NULL column gives an empty string
                ' through DBNull.ToString, which the checks below reject.
                mDataAcidente = Mid(mRs("data_acidente").Value.ToString.Trim, 1, 10)
                mDataAfastamento = Mid(mRs("dataAfastamento").Value.ToString.Trim, 1, 10)
                mCodigoTipoAcidente = mRs("codigo_tipoAcidente").Value.ToString.Trim
                mHoraAcidente = DesFormatar(mRs("hora_acidente").Value.ToString.Trim)
                mHorasTrabalhadas = DesFormatar(mRs("hora_trabalhadas").Value.ToString.Trim)
                mCodigoTipoCat = mRs("codigo_tipoCat").Value.ToString.Trim
                mHouveObito = mRs("houve_obito").Value.ToString.Trim 'S/N
                mDataObito = Mid(mRs("data_obito").Value.ToString.Trim, 1, 10)
                mComunicadoPolicial = mRs("comunicado_policial").Value.ToString.Trim
                mCodigoGeradoraAcidente = mRs("codigo_geradoraAcidente").Value.ToString.Trim
                mCodigoIniciativaCat = mRs("codigo_iniciativaCat").Value.ToString.Trim
                mCodigoLocalAcidente = mRs("codigo_localAcidente").Value.ToString.Trim
                mLogradouro = mRs("descricao_logradouro").Value.ToString.Trim
                mNumeroEmpresa = mRs("numero").Value.ToString.Trim
                mCepEmpresa = DesFormatar(mRs("cep").Value.ToString.Trim)
                mIdMunicipio = mRs("id_municipio").Value.ToString.Trim
                mDescricaoEstado = DesFormatar(mRs("descricao_estado").Value.ToString.Trim)
                ' This overwrites the value taken from the first company query with the subquery's
                ' copy. It must be 14 characters after DesFormatar, or the method stops.
                mCnpjEmpresa = DesFormatar(mRs("cnpj").Value.ToString.Trim)
                If mCnpjEmpresa.Trim.Length <> 14 Then
                    MsgBox("Cnpj do local do acidente em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    mRs.Close()
                    Return False
                End If
                mCodigoParteAtingida = DesFormatar(mRs("codigo_parteAtingida").Value.ToString.Trim)
                mCodigoLateralidade = DesFormatar(mRs("codigo_lateralidadeAtingida").Value.ToString.Trim)
                mCodigoAgenteCausador = DesFormatar(mRs("codigo_agenteCausadoro").Value.ToString.Trim)
                ' The doctor's name and the CRM number are cut to the maximum lengths quoted at
                ' nmEmit_59 and nrOC_61, 70 and 14 characters.
                mMedico = Mid(DesFormatar(mRs("medico").Value.ToString.Trim), 1, 70)
                mCrm = Mid(DesFormatar(mRs("crm").Value.ToString.Trim), 1, 14)
                mUfCrm = Mid(DesFormatar(mRs("descricao_uf_crm").Value.ToString.Trim), 1, 14)
                '
                mDataAtendimento = mRs("data_atendimento").Value.ToString.Trim
                mHoraAtendimento = mRs("horario_atendimento").Value.ToString.Trim
                mIndicadorInternacao = mRs("indicador_internacao").Value.ToString.Trim
                mDuracaoTratamento = mRs("duracao_tratamento").Value.ToString.Trim
                mIndicadorAfastamento = mRs("indicador_afastamento").Value.ToString.Trim
                mIdCid = mRs("id_cid").Value.ToString.Trim
            End If
            If Not mRs Is Nothing Then
                mRs.Close()
            End If

            ' Each required field is checked in a fixed order. The first empty one shows its own
            ' message and returns False, so only one problem is reported per call.
            If mCpfEmpregado = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mMatricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mDataAcidente = String.Empty Then
                MsgBox("Data do acidente não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoTipoAcidente = String.Empty Then
                MsgBox("Tipo de acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mHoraAcidente = String.Empty Then
                MsgBox("Horário do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mHorasTrabalhadas = String.Empty Then
                MsgBox("Horas trabalhadas antes do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoTipoCat = String.Empty Then
                MsgBox("Tipo de Cat não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mHouveObito = String.Empty Then
                MsgBox("Definição se houve óbito não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The date of death is required only when the flag is S. With N, an empty date is
            ' allowed and dtObito_26 is written blank.
            If mHouveObito = "S" Then
                If mDataObito = String.Empty Then
                    MsgBox("Data do óbito não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            If mComunicadoPolicial = String.Empty Then
                MsgBox("Definição se houve comunicação a polícia não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoGeradoraAcidente = String.Empty Then
                MsgBox("Situação geradora não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoIniciativaCat = String.Empty Then
                MsgBox("Definição da iniciativa do Cat não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoLocalAcidente = String.Empty Then
                MsgBox("Tipo de local do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mLogradouro = String.Empty Then
                MsgBox("Logradouro do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mNumeroEmpresa = String.Empty Then
                MsgBox("Número do logradouro do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCepEmpresa = String.Empty Then
                MsgBox("Cep do logradouro do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mDescricaoEstado = String.Empty Then
                MsgBox("Uf do logradouro do acidente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCnpjEmpresa = String.Empty Then
                MsgBox("Número da inscrição da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoParteAtingida = String.Empty Then
                MsgBox("Parte do corpo atingida não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoLateralidade = String.Empty Then
                MsgBox("Lateralidade não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCodigoAgenteCausador = String.Empty Then
                MsgBox("Agente causador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mMedico = String.Empty Then
                MsgBox("Nome do médico não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mCrm = String.Empty Then
                MsgBox("Número do Crm do médico não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mUfCrm = String.Empty Then
                MsgBox("Uf do Crm do médico não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mDataAtendimento = String.Empty Then
                MsgBox("Data de atendimento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mHoraAtendimento = String.Empty Then
                MsgBox("Horário de atendimento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mIndicadorInternacao = String.Empty Then
                MsgBox("Indicador de internação não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mDuracaoTratamento = String.Empty Then
                MsgBox("Duração do tratamento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mIndicadorAfastamento = String.Empty Then
                MsgBox("Indicador de afastamento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mIdCid = String.Empty Then
                MsgBox("Id CID não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If


            mIdentificacao = "ID1"
            'Identificacao
            If Len(mCnpj) = 8 Then
                mIdentificacaoX = New String("0"c, 6)
                mIdentificacao = mIdentificacao & mCnpj & mIdentificacaoX
            Else
                mIdentificacao = mIdentificacao & mCnpj
            End If
            mIdentificacao = mIdentificacao & CStr(Today.Year) & CStr(Today.Month).PadLeft(2, "0"c) & CStr(Today.Day).PadLeft(2, "0"c)
            mIdentificacao = mIdentificacao & CStr(TimeOfDay.Hour).PadLeft(2, "0"c) & CStr(TimeOfDay.Minute).PadLeft(2, "0"c) & CStr(TimeOfDay.Second).PadLeft(2, "0"c)
            mIdentificacaoX = New String("0"c, 5)
            mIdentificacao = mIdentificacao & mIdentificacaoX
            'id tabela esocial
            mIdArquivoEsocial = VerificarUltimoArquivoEnviado(2210)
            If mIdArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'verificar pasta
            Dim mData As Date = Date.Now()
            ' The folder layout is Diretorio\S2210\ddMMyyyy\<id>\Envio\. Directory.CreateDirectory
            ' also creates any missing parent folders.
            If Not Directory.Exists(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\")
            End If
            ' Removes a file left with the same name, for example by an earlier call in the same
            ' second.
            If File.Exists(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & NomeArquivo) = True Then
                File.Delete(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & NomeArquivo)
            End If

            ' Only the first configuracoes_esocial row is read. ambiente keeps its first two
            ' characters and a NULL prefixo becomes empty. When the query succeeds but returns no
            ' row, the method stops.
            mSql = "Select * From configuracoes_esocial "
            If Modulos.classMySQL.Consultar(mSql, mRs, True, True) Then
                If Not mRs.EOF Then
                    mAmbiente = Strings.Left(mRs("ambiente").Value.ToString.Trim, 2)
                    mPrefixoArq = IIf(IsDBNull(mRs("prefixo").Value), "", mRs("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    mRs.Close()
                    Return False
                End If
            End If
            If Not mRs Is Nothing Then
                mRs.Close()
            End If

            ' The prefix passes through CInt, so 0007 is stored as 7. An empty prefix becomes 1,
            ' and a non-numeric one throws into the outer handler.
            If mPrefixoArq <> String.Empty Then
                mPrefixoArq = CInt(mPrefixoArq)
            Else
                mPrefixoArq = "1"
            End If

            ' File number 1 may still be open if an earlier call stopped midway;
            ' FileOpen below fails if that number is in use, and errors from the close are
            ' ignored.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' OpenMode.Output creates the file, or truncates it if it exists. Every following
            ' PrintLine writes one line to it until the FileClose after SALVARS2210.
            FileOpen(1, Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & NomeArquivo, OpenMode.Output)

            'chamar o componente
            mComando = "INCLUIRS2210"
            PrintLine(1, TAB(0), mComando)

            'criar arquivos na pasta
            If vTipoDeEvento = 2 Then
                mComando = "indRetif_4=2" ' indicador de retificacao
                PrintLine(1, TAB(0), mComando)
                mComando = "nrRecibo_5=" & vRecibo ' numero do recibo a ser retificado
                PrintLine(1, TAB(0), mComando)
            Else
                mComando = "indRetif_4=1" ' indicador de retificacao
                PrintLine(1, TAB(0), mComando)
            End If
            ' CInt strips padding from the two ambiente characters, for example 02 is written as
            ' 2. A non-numeric value throws into the outer handler.
            mComando = "tpAmb_6=" & CStr(CInt(mAmbiente)) 'tpAmb = 1=Produção 2=Homologação
            PrintLine(1, TAB(0), mComando)
            mComando = "procEmi_7=1" 'procEmi = 0-Aplicativo Desenvolvedor 1-Aplicativo Governo
            PrintLine(1, TAB(0), mComando)
            mComando = "verProc_8=" & CStr(CInt(mPrefixoArq)) 'verProc = Prefixo da versão do sistema por ex:FPN0001
            PrintLine(1, TAB(0), mComando)
            ' tpInsc_14 and nrInsc_15 carry the full 14-character company CNPJ, not the root kept
            ' in mCnpj.
            mComando = "tpInsc_14=" & CStr(CInt(mTipoInscricao)) 'tpInsr = 1=Cnpj 2=Cpf 3=Cno
            PrintLine(1, TAB(0), mComando)
            mComando = "nrInsc_15=" & mCnpjEmpresa 'nrInsr = Cnpj ou Cpf ou Cno
            PrintLine(1, TAB(0), mComando)
            mComando = "cpfTrab_66=" & mCpfEmpregado ' = ) cpf sem pontuação
            PrintLine(1, TAB(0), mComando)
            mComando = "matricula_68=" & mMatricula
            PrintLine(1, TAB(0), mComando)
            'codCateg.
            'domínio: Tabela 01 - Categoria de trabalhadores
            mComando = "codCateg_69="
            PrintLine(1, TAB(0), mComando)
            ' CDate parses the stored date in the current culture, and Format rewrites it as
            ' yyyy-MM-dd. An unparsable value throws into the outer handler before anything is
            ' sent.
            mComando = "dtAcid_20=" & Format(CDate(mDataAcidente), "yyyy-MM-dd") 'data do acidente
            PrintLine(1, TAB(0), mComando)
            mComando = "tpAcid_21=" & mCodigoTipoAcidente 'Tipo de acidente (tabela 17)
            PrintLine(1, TAB(0), mComando)
            mComando = "hrAcid_22=" & mHoraAcidente 'Hora do acidente ((somente em horas)) sem pontuação
            PrintLine(1, TAB(0), mComando)
            mComando = "hrsTrabAntesAcid_23=" & mHorasTrabalhadas 'Horas trabalhadas antes do acidente sem pontuação
            PrintLine(1, TAB(0), mComando)
            mComando = "tpCat_24=" & mCodigoTipoCat ' = 1=Inicial 2=Reabertura 3=Comunicação de Óbito
            PrintLine(1, TAB(0), mComando)
            mComando = "indCatObito_25=" & mHouveObito ' = S/N
            PrintLine(1, TAB(0), mComando)
            If mDataObito <> String.Empty Then
                mComando = "dtObito_26=" & Format(CDate(mDataObito), "yyyy-MM-dd") 'data do óbito
                PrintLine(1, TAB(0), mComando)
            Else
                mComando = "dtObito_26="
                PrintLine(1, TAB(0), mComando)
            End If
            mComando = "indComunPolicia_27=" & mComunicadoPolicial ' = S/N
            PrintLine(1, TAB(0), mComando)
            mComando = "codSitGeradora_28=" & mCodigoGeradoraAcidente 'Situação geradora do Acidente (tabela 18)
            PrintLine(1, TAB(0), mComando)

            ' An initiative code of 0 is sent as 1. Every other code is sent as stored.
            If mCodigoIniciativaCat = "0" Then
                mCodigoIniciativaCat = "1"
            End If

            mComando = "iniciatCAT_29=" & mCodigoIniciativaCat 'Iniciativa do CAT (tabela 19)
            PrintLine(1, TAB(0), mComando)
            ' obsCAT, ultDiaTrab and houveAfast are always written empty.
            mComando = "obsCAT_30="
            PrintLine(1, TAB(0), mComando)
            mComando = "ultDiaTrab_79="
            PrintLine(1, TAB(0), mComando)
            mComando = "houveAfast_80="
            PrintLine(1, TAB(0), mComando)
            'codLocalAcid.
            '1=Estabelecimento do empregador no Brasil 2=Estabelecimento de terceiro no Brasil 3=Estabelecimento de terceiro no exterior 9=Não informado
            mComando = "tpLocal_32=" & mCodigoLocalAcidente ' = Tipo de local 1..3 e 9
            PrintLine(1, TAB(0), mComando)
            ' The company's street is used both as the place description and as the street name.
            mComando = "dscLocal_33=" & mLogradouro ' = Descrição do local
            PrintLine(1, TAB(0), mComando)

            'LocalAcidente
            ' Neither empresa nor afastamento holds a street type (Tabela 20), so it goes empty.
            mComando = "tpLograd_76="
            PrintLine(1, TAB(0), mComando)
            mComando = "dscLograd_34=" & mLogradouro
            PrintLine(1, TAB(0), mComando)
            mComando = "nrLograd_35=" & mNumeroEmpresa
            PrintLine(1, TAB(0), mComando)
            'Opcional - não enviar
            mComando = "complemento_73="
            PrintLine(1, TAB(0), mComando)
            'Opcional - não enviar
            mComando = "bairro_74="
            PrintLine(1, TAB(0), mComando)
            mComando = "cep_75=" & mCepEmpresa
            PrintLine(1, TAB(0), mComando)
            mComando = "codMunic_36=" & mIdMunicipio ' = Tabela 06 TabMunicIBGE (domínio: Tabela 06)
            PrintLine(1, TAB(0), mComando)
            mComando = "uf_37=" & mDescricaoEstado
            PrintLine(1, TAB(0), mComando)
            mComando = "pais_39=" & mCodigoPais ' = Codigo 105 = BRASIL (Domínio: Tabela 69 - Países / Extinção)
            PrintLine(1, TAB(0), mComando)
            'Opcional - não enviar
            mComando = "codPostal_40="
            PrintLine(1, TAB(0), mComando)
            ' The accident site's inscription repeats the company CNPJ from nrInsc_15, matching
            ' the address taken from empresa.
            mComando = "tpInsc_77=" & mTipoInscricaoLocal ' = 1 - Cnpj 2 - Cpf 3 - Cno
            PrintLine(1, TAB(0), mComando)
            mComando = "nrInsc_78=" & mCnpjEmpresa ' = Cnpj do local do acidente (domínio: Tabela 50 – Cadastro de Lotações) - Pegar do cadastro de empresa
            PrintLine(1, TAB(0), mComando)

            mComando = "codParteAting_42=" & mCodigoParteAtingida
            PrintLine(1, TAB(0), mComando)
            mComando = "lateralidade_43=" & mCodigoLateralidade
            PrintLine(1, TAB(0), mComando)
            mComando = "codAgntCausador_45=" & mCodigoAgenteCausador ' = Agente causador/lesão (repetir várias vezes se for)
            PrintLine(1, TAB(0), mComando)
            mComando = "dtAtendimento_48=" & Format(CDate(mDataAtendimento), "yyyy-MM-dd") 'data de atendimento
            PrintLine(1, TAB(0), mComando)
            ' Five characters from position 12 of the value's string form are the hour and minute
            ' after a 10-character date and a space. Colons are then removed, so dd/MM/yyyy
            ' 14:30:00 is written as 1430.
            mComando = "hrAtendimento_49=" & Replace(Mid(mHoraAtendimento, 12, 5), ":", "") 'Hora do atendimento (somente em horas)
            PrintLine(1, TAB(0), mComando)
            mComando = "indInternacao_50=" & mIndicadorInternacao 'Indicador de internação
            PrintLine(1, TAB(0), mComando)
            mComando = "durTrat_51=" & mDuracaoTratamento 'Duração do tratamento (em dias)
            PrintLine(1, TAB(0), mComando)
            mComando = "indAfast_52=" & mIndicadorAfastamento 'Indicador de afastamento
            PrintLine(1, TAB(0), mComando)

            ' Optional; the afastamento holds no injury nature (Tabela 17), so it goes empty.
            mComando = "dscLesao_53="
            PrintLine(1, TAB(0), mComando)


            'PEGAR DO KIT EM BRANCO
            'OPCIONAL
            'Descrição completa da Iesão
            'Ao informar o código nebhum valor será obrigatório. Tipo: C Min: 0 Max: 200
            mComando = "dscCompLesao_54="
            PrintLine(1, TAB(0), mComando)

            'Diagnóstico provável
            'Opcional. Tipo: C Min: 0 Max: 200
            mComando = "diagProvavel_55="
            PrintLine(1, TAB(0), mComando)

            'Código da CID
            'Opcional. Domínio: Tabela 31
            'CapituloCID10
            mComando = "codCID_56=" & mIdCid
            PrintLine(1, TAB(0), mComando)

            'Observação
            'Opcional. Tipo: C Min: 0 Max: 255
            mComando = "observacao_57="
            PrintLine(1, TAB(0), mComando)

            'nmEmit. 
            'Nome do médico emitente do atestado. Tipo: C Min: 0 Max: 70
            mComando = "nmEmit_59=" & mMedico
            PrintLine(1, TAB(0), mComando)

            'ideOC. 
            'Tipo de órgão de classe que emitiu o atestado médico Tipo: N Min: 1 Max: 1 Domínio: Tabela 09
            mComando = "ideOC_60=" & mIdeOC
            PrintLine(1, TAB(0), mComando)

            'nrOC. 
            'Número da inscrição no órgão de classe Tipo: C Min: 0 Max: 14
            mComando = "nrOC_61=" & mCrm
            PrintLine(1, TAB(0), mComando)

            'ufOC.
            'UF do órgão de classe Tipo: N Min: 1 Max: 2
            mComando = "ufOC_62=" & mUfCrm
            PrintLine(1, TAB(0), mComando)


            ' Only CAT types 1 and 2 look for an earlier authorized communication of the same
            ' collaborator and afastamento. A non-numeric type throws into the outer handler. Only
            ' the first matching row's protocolo_retorno is used. The insert further down in this
            ' method leaves descricao_retorno NULL, so a row written here does not match this
            ' lookup.
            If CInt(mCodigoTipoCat) = "1" Or CInt(mCodigoTipoCat) = "2" Then

                mSql = "Select protocolo_retorno From arquivo_esocial_s_2210 "
                mSql = mSql & "Where matricula = '" & mEscaparSql(mMatricula) & "' "
                mSql = mSql & "And cat = '" & mEscaparSql(mIdVaucher) & "' "
                mSql = mSql & "And descricao_retorno = 'AUTORIZADO' "

                If Modulos.classMySQL.Consultar(mSql, mRs, True, True) Then
                    If Not mRs.EOF Then
                        mNumeroAcidente = mRs("protocolo_retorno").Value.ToString.Trim
                    End If
                End If
                If Not mRs Is Nothing Then
                    mRs.Close()
                End If

                ' The found protocol decides whether this line is written and is the value written
                ' after "=".
                If mNumeroAcidente <> String.Empty Then
                    'CatOriginal
                    '* Número normal de registro do acidente original
                    mComando = "nrRecCatOrig_65=" & mNumeroAcidente
                    PrintLine(1, TAB(0), mComando)
                End If

            End If

            ' The closing command is written, then FileClose flushes the file so the conversion
            ' step reads it complete.
            mComando = "SALVARS2210"
            PrintLine(1, TAB(0), mComando)

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            '' gerar arquivo TX2            
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' The component converts the command file to XML. Failure stops the method before
            ' signing.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' Signing must succeed before sending. Conversion, signing and sending must run in
            ' this order.
            If tecnospeed_assinar_evento(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Componente
            Try
                ' The reply 500 marks a communication error. Any other reply is read as
                ' protocol|message and split at the first bar, so 123|ok gives protocol 123 and
                ' message ok. A reply with no bar makes Mid get length -1 and throw, and the Catch
                ' then records the same 500 values as a communication error.
                mInsExecutaHttpRetorno = tecnospeed_enviar_lote_eventos(Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If mInsExecutaHttpRetorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    mRet = "500"
                    mErro = "Erro no serviço"
                    mIdEvento = ""
                    mProtocolo = ""
                Else
                    mRet = "201"
                    mErro = Trim(Mid(mInsExecutaHttpRetorno, InStr(mInsExecutaHttpRetorno, "|") + 1, Len(mInsExecutaHttpRetorno)))
                    mIdEvento = ""
                    mProtocolo = Trim(Mid(mInsExecutaHttpRetorno, 1, InStr(mInsExecutaHttpRetorno, "|") - 1))
                End If
            Catch ex As Exception
                mRet = "500"
                mErro = "Erro no serviço"
                mIdEvento = ""
                mProtocolo = ""
            End Try
            ' The batch is consulted only when a protocol was obtained. The consultation reply
            ' replaces the send reply, and the final checks require it to be non-empty.
            If (mProtocolo <> String.Empty) Then
                mInsExecutaHttpRetorno = tecnospeed_consultar_lote_eventos(mProtocolo, "2210", 0)
            End If

            ' This path is stored as diretorio_geracao.
            mArquivoXmlGerado = Diretorio & "\" & "S2210" & "\" & Format(mData, "ddMMyyyy") & "\" & CStr(mIdArquivoEsocial) & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            ' A row is inserted for every attempt that gets this far, including a 500 result, so
            ' failed sends are logged too. The send code goes to codigo_geracao, the message to
            ' descricao_geracao and the protocol to id_lote. codigo_retorno, descricao_retorno,
            ' data_retorno and protocolo_envio are stored as NULL.
            mSql = "Insert Into arquivo_esocial_s_2210 ("
            mSql = mSql & "matricula, "
            mSql = mSql & "cat, "
            mSql = mSql & "data_afastamento, "
            mSql = mSql & "usuario, "
            mSql = mSql & "data_geracao, "
            mSql = mSql & "diretorio_geracao, "
            mSql = mSql & "nome_arquivo, "
            mSql = mSql & "codigo_geracao, "
            mSql = mSql & "descricao_geracao, "
            mSql = mSql & "codigo_retorno, "
            mSql = mSql & "descricao_retorno, "
            mSql = mSql & "data_envio, "
            mSql = mSql & "data_retorno, "
            mSql = mSql & "protocolo_envio "
            mSql = mSql & ", id_lote "
            mSql = mSql & ") Values ( "
            ' The matricula column gets vIdColaborador, the same value as mMatricula because the
            ' accident query filtered on it.
            mSql = mSql & "'" & CStr(vIdColaborador) & "', "
            mSql = mSql & "'" & mEscaparSql(mIdVaucher) & "', "
            ' dataAfastamento is not among the checked fields. An empty value is stored as NULL; an
            ' unparsable value throws here, after the event was already sent, so no row is inserted
            ' and the outer handler shows the error.
            mSql = mSql & If(mDataAfastamento = String.Empty, "NULL, ", "'" & Format(CDate(mDataAfastamento), "yyyy-MM-dd") & "', ")
            mSql = mSql & "'" & mEscaparSql(usuario.login) & "', "
            ' data_geracao and data_envio both use the insert-time clock in MySQL datetime text,
            ' read by two separate Date.Now calls.
            mSql = mSql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            mSql = mSql & "'" & mEscaparSql(mArquivoXmlGerado) & "', "
            mSql = mSql & "'" & mEscaparSql(NomeArquivo) & "', "
            mSql = mSql & "'" & mRet & "', "
            mSql = mSql & "'" & mEscaparSql(mErro) & "', "
            mSql = mSql & "NULL, "
            mSql = mSql & "NULL, "
            mSql = mSql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            mSql = mSql & "NULL, "
            mSql = mSql & "NULL "
            mSql = mSql & ", '" & mEscaparSql(mProtocolo) & "' "
            mSql = mSql & ") "
            '
            If classMySQL.Executar(mSql, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If

            'Update eventoEsocialKits
            mSql = "Update eventosEsocial SET id_arquivo_esocial = '" & CStr(mIdArquivoEsocial) & "', evento_arquivo_esocial = '2210' WHERE pkey = '" & mEscaparSql(vPkey) & "' "
            If classMySQL.Executar(mSql, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If


            ' These checks run only after the attempt was logged and linked. A 500 result, or an
            ' empty consultation reply, reports a generation error and returns False.
            If (mRet = "500") Or (mInsExecutaHttpRetorno = String.Empty) Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If mRet <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The success message and True are reached only when the send gave a protocol reply,
            ' the consultation (when run) answered, and both database writes succeeded.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
            Return True
            '
        Catch ex As Exception
            ' Any exception from parsing, conversion or file access ends here. File number 1 is
            ' closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message,
                            "Erro",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#End Region

End Class
