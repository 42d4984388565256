' Builds and submits an eSocial S-2190 event for one employee. It reads the company, the employee
' and the eSocial settings from MySQL through classMySQL, writes a TX2 file of key=value lines
' into a per-day, per-lot folder, and then calls the tecnospeed_ routines in a fixed order:
' configure, convert the TX2 to XML, sign it, send the lot and query the lot. The routine depends
' on the form's shared NomeArquivo, NomeArquivoRetorno and Diretorio fields. Each step finds its
' input file by deriving the name from NomeArquivo, so the TX2 must be closed before conversion.
' Every attempt is logged in arquivo_esocial_s_2190, and the eventosEsocial row keyed by vpKey is
' linked to the lot.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the lot was sent, the follow-up query returned text and no step
    ''' failed. A vTipoDeEvento of 2 means a rectification and needs the earlier receipt in vRecibo.
    ''' Any other value produces an original event (indRetif_14=1). Every failure shows a message
    ''' box and returns False instead of throwing.
    ''' </summary>
    Public Function GerarS2190(vTipoMovimento As Integer, vIdColaborador As Integer, Optional ByVal vpKey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        'vTipoMovimento 0 - TABELA, 1 - MENSAL

        Try

            ' The base name is S2190_ followed by yyyyMMddHHmmss, with each part zero-padded, so
            ' month 3 becomes "03" and hour 7 becomes "07". Two runs in the same second produce
            ' the same name.
            NomeArquivo = "S2190_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            ' The return name is taken from the base before the extension is added. That gives
            ' base + "_retorno.xml" here and base + ".TX2" for the event file.
            Me.NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            Dim mTxt As String = String.Empty
            Dim mCnpj As String = String.Empty
            Dim mComplemento As String = String.Empty
            Dim mCpf As String = String.Empty
            Dim mTipoAmbiente As String = String.Empty
            ' This default is replaced by the settings column "prefixo" once configuracoes_esocial
            ' returns a row.
            Dim mVersaoProcesso As String = "Folha.Net v" & Application.ProductVersion
            Dim mTipoProcesso As String = "1"
            Dim mTipoEmissao As String = "1"

            Dim mSql As String = String.Empty
            Dim rsConsulta As New ADODB.Recordset

            ' These are the legal-nature codes, without hyphens, for which only the eight-digit
            ' CNPJ root is sent as the inscription number.
            Dim mClassificacaoJuridica As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim mNatureza As String = String.Empty
            Dim mNascimento As String = String.Empty
            Dim mAdmissao As String = String.Empty
            Dim mMatricula As String = String.Empty
            Dim mCodigoCategoria As String = "101"
            Dim mNatAtividade As String = "1"
            Dim mNomeColaborador As String = String.Empty

            Dim mLoteId As Long = 0
            Dim mRetornoCodigo As String = String.Empty
            Dim mRetornoDescricao As String = String.Empty
            Dim mPKey As String = String.Empty
            Dim mStatus As String = String.Empty
            Dim mReciboLote As String = String.Empty
            Dim mNumeroProtocolo As String = String.Empty
            Dim mRetorno As String = String.Empty
            Dim mTipoServico As String = String.Empty
            Dim mArquivoRetorno As String = String.Empty
            Dim mDeu2 As String = String.Empty

            '--------------------------------------------------------------------------
            'Verificar se o evento é 2 para saber se precisa do numero do recibo
            '--------------------------------------------------------------------------
            If vTipoDeEvento = "2" Then
                ' A rectification cannot be built without the receipt, because it is written out
                ' as nrRecibo_15 further down.
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                End If
            End If

            '--------------------------------------------------------------------------
            'Incluir e verificar empresa
            '--------------------------------------------------------------------------
            mSql = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            ' If the query itself fails, mCnpj stays empty, and the check after the employee
            ' lookup stops the run.
            If classMySQL.Consultar(mSql, rsConsulta, True, True) Then
                If Not rsConsulta.EOF Then

                    'Validar se prepara o cnpj
                    mNatureza = Replace(rsConsulta.Fields("nat_juridica").Value, "-", "")

                    ' When InStr finds the code anywhere in the list, only the first eight characters of the
                    ' trimmed cnpj are kept. Otherwise, an empty code too, the full trimmed value is used.
                    If mNatureza <> String.Empty AndAlso InStr(mClassificacaoJuridica, mNatureza) > 0 Then
                        mCnpj = Mid(rsConsulta.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        mCnpj = rsConsulta.Fields("cnpj").Value.ToString.Trim
                    End If

                End If
            End If
            ' The same Recordset object is reused by every query in this method, so it is closed
            ' after each one before it is reopened.
            If Not rsConsulta Is Nothing Then rsConsulta.Close()

            '--------------------------------------------------------------------------
            'Incluir e verificar colaborador
            '--------------------------------------------------------------------------
            mSql = "Select c.cpf, c.data_nascimento, c.data_admissao, c.id, c.nome "
            mSql = mSql & "From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
            ' vIdColaborador is an Integer, so only a number is concatenated into the filter.
            mSql = mSql & "Where c.ID = " & vIdColaborador
            If classMySQL.Consultar(mSql, rsConsulta, True, True) Then
                If Not rsConsulta.EOF Then
                    ' The CPF is accepted only when the text returned by DesFormatar is exactly 11
                    ' characters long. Otherwise the recordset is closed and the run stops.
                    mCpf = DesFormatar(rsConsulta.Fields("cpf").Value.ToString.Trim)
                    If Not mCpf.Trim.Length = 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                        rsConsulta.Close()
                        Return False
                    End If

                    ' Only the first 10 characters of each date's text form are kept, which drops
                    ' any trailing time part. CDate parses them later with the current culture,
                    ' and a parse failure ends in the outer Catch.
                    mNascimento = Mid(rsConsulta.Fields("data_nascimento").Value.ToString.Trim, 1, 10)
                    mAdmissao = Mid(rsConsulta.Fields("data_admissao").Value.ToString.Trim, 1, 10)
                    ' The matricula sent to eSocial is the employee's database id, not a separate
                    ' registration field.
                    mMatricula = rsConsulta.Fields("id").Value.ToString.Trim
                    mNomeColaborador = rsConsulta.Fields("nome").Value.ToString.Trim
                Else
                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    rsConsulta.Close()
                    Return False
                End If
            End If
            If Not rsConsulta Is Nothing Then rsConsulta.Close()

            ' These checks run after both lookups, so a failed query shows the message for the
            ' first empty field rather than a query error.
            If mCnpj = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If mCpf = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If mNascimento = String.Empty Then
                MsgBox("Data de nascimento do colaborador não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If mAdmissao = String.Empty Then
                MsgBox("Data de admissão do colaborador não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If mMatricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            '--------------------------------------------------------------------------
            'Gerar o código de integridade para o cabeçalho
            '--------------------------------------------------------------------------
            mTxt = "ID1"
            ' The integrity id is "ID1", then a 14-character inscription, then the timestamp, then
            ' five zeros. An 8-digit root plus six zeros makes 14, so the total is 3 + 14 + 14 + 5
            ' = 36 characters. The clock is read again here, so the time can differ from
            ' NomeArquivo by a second.
            If Len(mCnpj) = 8 Then
                mComplemento = New String("0", 6)
                mTxt = mTxt & mCnpj & mComplemento
            Else
                mTxt = mTxt & mCnpj
            End If

            mTxt = mTxt & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            mTxt = mTxt & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            mComplemento = New String("0", 5)
            mTxt = mTxt & mComplemento

            '--------------------------------------------------------------------------
            'Verificar o id geração de arquivo
            '--------------------------------------------------------------------------
            mLoteId = VerificarUltimoArquivoEnviado(2190)
            ' VerificarUltimoArquivoEnviado(2190) supplies the lot id. The id becomes a folder
            ' name, and a zero result is treated as no lot found.
            If mLoteId = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ' The date is captured once, so every path built below points at the same ddMMyyyy
            ' folder even if midnight passes during the run.
            Dim vDataAtual As DateTime = DateTime.Now

            '--------------------------------------------------------------------------
            'Se não existe o diretorio cria
            '--------------------------------------------------------------------------
            If Not System.IO.Directory.Exists(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\") Then
                ' The path is Diretorio\S2190\ddMMyyyy\<lot>\Envio\, and CreateDirectory creates
                ' any missing intermediate folders too.
                System.IO.Directory.CreateDirectory(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\")
            End If
            'Se existe o arquivo apaga
            If System.IO.File.Exists(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & NomeArquivo) Then
                ' A file with the same name, from a run in the same second, is removed, because
                ' OpenMode.Output would otherwise overwrite it anyway.
                System.IO.File.Delete(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & NomeArquivo)
            End If

            '--------------------------------------------------------------------------
            'Buscar ambiente
            '--------------------------------------------------------------------------
            mSql = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(mSql, rsConsulta, True, True) Then
                If Not rsConsulta.EOF Then

                    ' Only the first two characters of "ambiente" are kept. CInt converts them
                    ' when tpAmb_4 is written, so non-numeric text fails there.
                    mTipoAmbiente = Microsoft.VisualBasic.Left(rsConsulta.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A NULL prefixo becomes an empty string, which makes the version fall back to
                    ' "1" below.
                    mVersaoProcesso = IIf(IsDBNull(rsConsulta.Fields("prefixo").Value) = True, "", rsConsulta.Fields("prefixo").Value)

                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    rsConsulta.Close()
                    Return False
                End If
            End If
            If Not rsConsulta Is Nothing Then rsConsulta.Close()

            If Not mVersaoProcesso = String.Empty Then
                ' CInt normalises the prefix, so "007" becomes "7". If the settings query failed,
                ' the original default text is still here, and CInt throws into the outer Catch.
                mVersaoProcesso = CInt(mVersaoProcesso)
            Else
                mVersaoProcesso = "1"
            End If

            '--------------------------------------------------------------------------
            'Começar as gravações no arquivo
            '--------------------------------------------------------------------------
            Try : FileClose(1) : Catch ex As Exception : End Try

            ' File number 1 is hard-coded and used for the whole TX2. It was closed just above in
            ' case an earlier run left it open.
            FileOpen(1, Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & NomeArquivo, OpenMode.Output)

            'S2190 início

            mDeu2 = "INCLUIRS2190"
            ' PrintLine with TAB(0) writes each entry on its own line starting at the first
            ' column. INCLUIRS2190 and SALVARS2190 enclose the event's key=value lines.
            PrintLine(1, TAB(0), mDeu2)

            ' For a rectification, indRetif_14=2 is followed by nrRecibo_15 with the earlier
            ' receipt. Any other event type writes only indRetif_14=1.
            If vTipoDeEvento = 2 Then

                mDeu2 = "indRetif_14=2"
                PrintLine(1, TAB(0), mDeu2)

                mDeu2 = "nrRecibo_15=" & vRecibo
                PrintLine(1, TAB(0), mDeu2)

            Else
                mDeu2 = "indRetif_14=1"
                PrintLine(1, TAB(0), mDeu2)
            End If

            mDeu2 = "tpAmb_4=" & CInt(mTipoAmbiente)
            PrintLine(1, TAB(0), mDeu2)

            mDeu2 = "procEmi_5=" & mTipoEmissao
            PrintLine(1, TAB(0), mDeu2)

            mDeu2 = "verProc_6=" & mVersaoProcesso
            PrintLine(1, TAB(0), mDeu2)

            'S2190 início - início

            mDeu2 = "tpInsc_8=1"
            PrintLine(1, TAB(0), mDeu2)

            ' The inscription type is fixed at 1, and the number is either the 8-digit root or the
            ' full trimmed CNPJ, as chosen during the company lookup.
            mDeu2 = "nrInsc_9=" & mCnpj
            PrintLine(1, TAB(0), mDeu2)

            'S2190 início - trabalhador - início

            mDeu2 = "cpfTrab_11=" & mCpf
            PrintLine(1, TAB(0), mDeu2)

            ' Both dates are re-parsed from their text and written as yyyy-MM-dd.
            mDeu2 = "dtNascto_12=" & Format(CDate(mNascimento), "yyyy-MM-dd")
            PrintLine(1, TAB(0), mDeu2)

            mDeu2 = "dtAdm_13=" & Format(CDate(mAdmissao), "yyyy-MM-dd")
            PrintLine(1, TAB(0), mDeu2)

            mDeu2 = "matricula_16=" & mMatricula
            PrintLine(1, TAB(0), mDeu2)

            ' The category (101) and the nature of activity (1) are constants and are not read
            ' from the employee record.
            mDeu2 = "codCateg_17=" & mCodigoCategoria
            PrintLine(1, TAB(0), mDeu2)

            mDeu2 = "natAtividade_18=" & mNatAtividade
            PrintLine(1, TAB(0), mDeu2)

            'S2190 início -trabalhador - fim

            'S2190 fim

            mDeu2 = "SALVARS2190"
            PrintLine(1, TAB(0), mDeu2)

            ' The TX2 must be closed before conversion so that it is fully flushed to disk when
            ' read.
            Try : FileClose(1) : Catch ex As Exception : End Try

            '--------------------------------------------------------------------------
            'Mandar para o Tecnospeed configurar o componente
            '--------------------------------------------------------------------------
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            '--------------------------------------------------------------------------
            'Mandar para o Tecnospeed converter o TX2 para XML
            '--------------------------------------------------------------------------
            Try : FileClose(1) : Catch ex As Exception : End Try
            ' The conversion receives the TX2 path. The signing step then expects the XML beside
            ' it with the same base name and an .XML extension.
            If Not tecnospeed_gerar_xml_por_tx2(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            '--------------------------------------------------------------------------
            'Mandar para o tecnospeed assinar o evento
            '--------------------------------------------------------------------------
            Try : FileClose(1) : Catch ex As Exception : End Try
            ' Replace with start 1 and count -1 replaces every ".TX2" in the path, using the
            ' default case-sensitive comparison.
            If Not tecnospeed_assinar_evento(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML", 1, -1)) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            '-------------------------------------------------------------
            '2 - Chamar a função enviar lote!
            '-------------------------------------------------------------
            Try
                ' The signed file is the base name plus "_as.XML". A result of "500" means a
                ' communication failure. Any other result is split at its first "|": the text
                ' before it becomes mTipoServico and the text after it becomes mReciboLote, so
                ' "AB|12" gives "AB" and "12".
                mRetorno = tecnospeed_enviar_lote_eventos(Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML", 1, -1), 2)
                If mRetorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    mStatus = "500"
                    mReciboLote = "Erro no serviço"
                    mDeu2 = ""
                    mTipoServico = ""

                Else
                    mStatus = "201"

                    mReciboLote = Trim(Mid(mRetorno, InStr(mRetorno, "|") + 1, Len(mRetorno)))
                    mDeu2 = ""

                    ' If the result has no "|", InStr returns 0 and Mid gets a length of -1. Mid
                    ' throws, and the inner Catch records status 500 with an empty service value.
                    mTipoServico = Trim(Mid(mRetorno, 1, InStr(mRetorno, "|") - 1))

                End If
            Catch ex As Exception
                mStatus = "500"
                mReciboLote = "Erro no serviço"
                mDeu2 = ""
                mTipoServico = ""
            End Try

            If Not mTipoServico = String.Empty Then
                ' The lot query runs only when a service value was parsed, and its result
                ' overwrites mRetorno. Otherwise mRetorno keeps the send result, such as "500".
                mRetorno = tecnospeed_consultar_lote_eventos(mTipoServico, "2190", 0)
            End If

            'Local onde está gravado o arquivo
            mArquivoRetorno = Me.Diretorio & "\S2190\" & Format(vDataAtual, "ddMMyyyy") & "\" & mLoteId & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML", 1, -1)

            '--------------------------------------------------------------------------
            'Escrever a tabela de controle
            '--------------------------------------------------------------------------
            mSql = "Insert Into arquivo_esocial_s_2190 ("
            ' The column order must match the value order below. codigo_geracao receives mStatus,
            ' descricao_geracao receives the receipt text, id_lote receives mTipoServico, and the
            ' return and protocol columns are left NULL.
            mSql += "nome, "
            mSql += "matricula, "
            mSql += "cpf, "
            mSql += "data_nascimento, "
            mSql += "data_admissao, "
            mSql += "usuario, "
            mSql += "data_geracao, "
            mSql += "diretorio_geracao, "
            mSql += "nome_arquivo, "
            mSql += "codigo_geracao, "
            mSql += "descricao_geracao, "
            mSql += "codigo_retorno, "
            mSql += "descricao_retorno, "
            mSql += "data_envio, "
            mSql += "data_retorno, "
            mSql += "protocolo_envio "
            mSql += ", id_lote "
            mSql += ") Values ( "
            ' Text values are escaped by doubling backslashes and single quotes before being
            ' placed between quotes.
            mSql = mSql & "'" & Replace(Replace(mNomeColaborador, "\", "\\"), "'", "''") & "', "
            mSql = mSql & "'" & mMatricula & "', "
            mSql = mSql & "'" & mCpf & "', "
            mSql = mSql & "'" & Format(CDate(mNascimento), "yyyy-MM-dd") & "', "
            mSql = mSql & "'" & Format(CDate(mAdmissao), "yyyy-MM-dd") & "', "
            mSql = mSql & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            mSql = mSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            mSql = mSql & "'" & EscaparSql(mArquivoRetorno) & "', "
            mSql = mSql & "'" & NomeArquivo & "', "
            mSql = mSql & "'" & mStatus & "', "
            mSql = mSql & "'" & Replace(Replace(mReciboLote, "\", "\\"), "'", "''") & "', "
            mSql = mSql & "NULL, "
            mSql = mSql & "NULL, "
            mSql = mSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            mSql = mSql & "NULL, "
            mSql = mSql & "NULL "
            mSql = mSql & ", '" & Replace(Replace(mTipoServico, "\", "\\"), "'", "''") & "' "
            mSql = mSql & ") "

            ' The log row is inserted before the status is checked, so failed sends (status 500)
            ' are recorded as well.
            If Not classMySQL.Executar(mSql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                ' The cursor is reset before returning on a database error.
                Me.Cursor = Cursors.Default
                Return False
            End If


            'Update o arquivoesocial na view, diferente do registro
            mSql = "Update eventosEsocial SET id_arquivo_esocial = '" & mLoteId & "', evento_arquivo_esocial = '2190' WHERE pkey = '" & Replace(Replace(vpKey, "\", "\\"), "'", "''") & "' "

            ' The eventosEsocial row whose pkey equals vpKey is updated to point at mLoteId with
            ' event 2190.
            If Not classMySQL.Executar(mSql, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            '--------------------------------------------------------------------------
            'Escrever a mensagem
            '--------------------------------------------------------------------------
            If mStatus = "500" Or mRetorno = String.Empty Then
                ' At this point mRetorno holds the lot-query result when a query ran. An empty
                ' answer therefore counts as a failure even after a successful send.
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If mStatus <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation + vbOKOnly, "Folha.Net")

            ' This is the only path that returns True: the file was sent, the log row was written
            ' and the event row was updated.
            Return True

        Catch ex As Exception
            ' Any unhandled error ends up here and is shown to the user, including CDate or CInt
            ' conversion failures. File number 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
