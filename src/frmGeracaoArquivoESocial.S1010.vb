' Builds one eSocial S1010 event for a single row of the Evento table, sends it, and logs the
' result. GerarS1010 reads the company, the item and the eSocial settings from the database and
' checks them. It writes a key=value TX2 file into a dated folder, then passes it through helper
' calls in a fixed order: check the component setup, convert TX2 to XML, sign it (producing
' _as.XML), send it as a batch, and query the batch by protocol. It then inserts a log row and
' links the eventosEsocial row. Each failure shows a message and returns False.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports System.IO
Imports System.Xml
Imports System.Resources

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vTipoDeEvento selects the block written: 1 includes, 2 alters, 3 excludes. vPkey identifies
    ''' the eventosEsocial row to link at the end. Any Exit Function below returns False, the
    ''' default value of a Boolean function.
    ''' </summary>
    Public Function GerarS1010(ByVal vTipoMovimento As Integer, ByVal vIDRubrica As Integer, Optional ByVal vPkey As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        Try
            ' Builds a base name from the current date and time as S1010_yyyyMMddHHmmss. The name
            ' is shared with the form, so later steps can derive the .XML and _as.XML names from
            ' it.
            NomeArquivo = "S1010_" & Year(Today()) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' Both names are derived from the same base name, so the return file and the TX2 file
            ' carry the same timestamp.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            Dim StrId As String = ""
            Dim StrTipoInscricaoEmpresa As String = "1"
            Dim StrNumeroInscricao As String = ""
            Dim StrComplementoId As String = ""
            Dim StrSql As String = ""
            Dim Rst As New ADODB.Recordset
            ' Comma-separated list searched with InStr against the hyphen-free legal-nature code
            ' from the Empresa table.
            Dim IndRaizes As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim StrNaturezaJuridica As String = ""
            Dim StrClassTributaria As String = "1"
            Dim StrVersaoTipInsc As String = "1"
            ' Defaults to the application version, but it is replaced by the prefixo setting once
            ' a configuracoes_esocial row is read further down.
            Dim StrVersaoTpSage As String = Application.ProductVersion
            Dim StrCodigoRubrica As String = ""
            Dim StrTipoMovimento As String = "1"
            Dim StrDataInclusao As String = ""
            Dim StrDescricaoRubrica As String = ""
            Dim StrNatRubr As String = ""
            Dim StrTipoRubr As String = ""
            Dim StrIncideInss As String = "11"
            Dim StrIncideIrrf As String = "11"
            Dim StrIndeFgts As String = "11"
            Dim LngIDArquivoEsocial As Long = 0
            Dim StrCodigoRetorno As String = ""
            Dim StrDescricaoRetorno As String = ""
            Dim StrListaErros As String = ""
            Dim StrNomeArquivoEnvio As String = ""
            Dim StrRetorno As String = ""
            Dim StrMsg As String = ""
            Dim StrLinha As String = ""
            Dim StrAmbiente As String = ""
            Dim StrProtocoloRetorno As String = ""

            StrSql = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(StrSql, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Strips hyphens so the code can be matched as a plain run of digits inside
                    ' IndRaizes.
                    StrNaturezaJuridica = Replace(Rst.Fields("nat_juridica").Value, "-", "", 1, -1, CompareMethod.Binary)
                    ' InStr does a substring search, so a match anywhere in the list text switches
                    ' to the short form. In that case only the first 8 characters of the trimmed
                    ' cnpj are used as the registration number. Otherwise the full trimmed value
                    ' is used.
                    If InStr(IndRaizes, StrNaturezaJuridica) > 0 Then
                        StrNumeroInscricao = Mid(Rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        StrNumeroInscricao = Rst.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            'FECHO RECORDSET
            If Not Rst Is Nothing Then
                Rst.Close()
            End If

            'CODIGO DA RUBRICA
            StrSql = "Select * From " & mySqlDataBase & ".`Evento` "
            ' Rows whose codigo_tabela03 is null or zero are excluded, so an item without that
            ' code reads as not found.
            StrSql = StrSql & "Where Coalesce(codigo_tabela03,0)<>0 "
            StrSql = StrSql & "And ID = " & vIDRubrica
            If Consultar(StrSql, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' The item's database id itself becomes the codRubr value sent in the file.
                    StrCodigoRubrica = Rst.Fields("id").Value.ToString.Trim
                    If Rst.Fields("data_inclusao").Value.ToString.Trim <> "" Then
                        ' Normalised to dd/MM/yyyy on purpose, because the iniValid lines later
                        ' cut the year from characters 7–10 and the month from characters 4–5.
                        StrDataInclusao = Format(CDate(Rst.Fields("data_inclusao").Value.ToString.Trim), "dd/MM/yyyy")
                    End If

                    StrDescricaoRubrica = Rst.Fields("descricao").Value.ToString.Trim
                    StrTipoRubr = Rst.Fields("tipo").Value.ToString.Trim
                    StrNatRubr = Rst.Fields("codigo_tabela03").Value.ToString.Trim
                Else
                    ' The recordset is closed here before returning, because the shared close step
                    ' below is skipped on this path.
                    MsgBox("Rubrica não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Rst.Close()
                    Return False
                End If
            End If
            'FECHO RECORDSET
            If Not Rst Is Nothing Then
                Rst.Close()
            End If

            ' These checks run in sequence, and the first empty value aborts. Values stay empty
            ' both when a query finds nothing and when Consultar returns False, so both cases end
            ' here.
            If StrNumeroInscricao = "" Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrCodigoRubrica = "" Then
                MsgBox("Código da rubrica não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrDataInclusao = "" Then
                MsgBox("Data de inclusão não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrDescricaoRubrica = "" Then
                MsgBox("Descrição da rublica não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrTipoRubr = "" Then
                MsgBox("Tipo da rublica não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrNatRubr = "" Then
                MsgBox("Código da tabela 03 não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ' Built as ID1 + registration part + yyyyMMddHHmmss + five zeros. An 8-character root
            ' is padded with six zeros to the 14 characters of a full number. With either form the
            ' result is 3+14+14+5 = 36 characters.
            StrId = "ID1"
            If Len(StrNumeroInscricao) = 8 Then
                StrComplementoId = New String("0", 6)
                StrId = StrId & StrNumeroInscricao & StrComplementoId
            Else
                StrId = StrId & StrNumeroInscricao
            End If
            StrId = StrId & Year(Today()) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            StrId = StrId & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            StrComplementoId = New String("0", 5)
            StrId = StrId & StrComplementoId

            'ID NOVO NO BANCO DE DADOS
            LngIDArquivoEsocial = VerificarUltimoArquivoEnviado(1010)
            If LngIDArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")

                Exit Function
            End If
            ' The date is captured once, so every path below points to the same ddMMyyyy folder
            ' even if the clock passes midnight during the run.
            Dim dataLoteXML As DateTime = DateTime.Now
            ' The full folder chain is Diretorio\S1010\ddMMyyyy\<id>\Envio\. CreateDirectory
            ' creates any missing parent folders along the way.
            If Not System.IO.Directory.Exists(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\")
            End If
            ' Removes a leftover file with the same timestamped name before the file is written
            ' again.
            If System.IO.File.Exists(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & NomeArquivo)
            End If

            StrSql = "Select * From configuracoes_esocial "
            If Consultar(StrSql, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Only the first two characters of ambiente are kept. They are later converted
                    ' with CType to Integer, and non-numeric text there throws into the outer
                    ' Catch.
                    StrAmbiente = Strings.Left(Rst.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A null prefixo becomes an empty string, which the next block turns into "1".
                    StrVersaoTpSage = IIf(IsDBNull(Rst.Fields("prefixo").Value) = True, "", Rst.Fields("prefixo").Value())
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Rst.Close()
                    Return False
                End If
            End If
            'FECHO RECORDSET
            If Not Rst Is Nothing Then
                Rst.Close()
            End If

            If StrVersaoTpSage <> "" Then
                ' The Integer conversion rejects a non-numeric prefix by throwing. A numeric one
                ' is stored back as digits only, which verProc_6 then writes.
                StrVersaoTpSage = CType(StrVersaoTpSage, Integer)
            Else
                StrVersaoTpSage = "1"
            End If

            'FECHA ARQUIVO SE ESTIVER ABERTO
            Try
                ' File number 1 is a process-wide VB file handle. It is closed first, ignoring
                ' errors, so FileOpen below does not fail on a handle left open by an earlier run.
                FileClose(1)
            Catch ex As Exception

            End Try


            'INSERIR LINHAS DE INSERÇÃO
            FileOpen(1, Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)
            ' Each line is a key=value pair, starting with an INCLUIR, ALTERAR or EXCLUIR marker
            ' and ending with SALVARS1010. Any other vTipoDeEvento writes an empty file, which
            ' still goes through conversion.
            If vTipoDeEvento = 1 Then
                StrLinha = "INCLUIRS1010"
                PrintLine(1, TAB(0), StrLinha)
                StrLinha = "tpAmb_4=" & CType(StrAmbiente, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "procEmi_5=1"
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "verProc_6=" & CType(StrVersaoTpSage, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "tpInsc_8=" & CType(StrTipoInscricaoEmpresa, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "nrInsc_9=" & StrNumeroInscricao
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codRubr_13=" & StrCodigoRubrica
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "ideTabRubr_14=" & StrTipoMovimento
                PrintLine(1, TAB(0), StrLinha)

                ' Turns dd/MM/yyyy into yyyy-MM by taking characters 7–10 and then 4–5.
                StrLinha = "iniValid_15=" & Mid(StrDataInclusao, 7, 4) & "-" & Mid(StrDataInclusao, 4, 2)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "dscRubr_18=" & StrDescricaoRubrica
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "natRubr_19=" & StrNatRubr
                PrintLine(1, TAB(0), StrLinha)

                ' Only the exact value "P" maps to 1. Every other tipo value, including lowercase
                ' "p", maps to 2.
                If StrTipoRubr = "P" Then
                    StrLinha = "tpRubr_20=1"
                    PrintLine(1, TAB(0), StrLinha)
                Else
                    StrLinha = "tpRubr_20=2"
                    PrintLine(1, TAB(0), StrLinha)
                End If

                ' The three incidence codes are fixed at "11" in this method and are not read from
                ' the item.
                StrLinha = "codIncCP_21=" & StrIncideInss
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codIncIRRF_22=" & StrIncideIrrf
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codIncFGTS_23=" & StrIndeFgts
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "SALVARS1010"
                PrintLine(1, TAB(0), StrLinha)
            ElseIf vTipoDeEvento = 2 Then 'ALTERAR
                StrLinha = "ALTERARS1010"
                PrintLine(1, TAB(0), StrLinha)
                StrLinha = "tpAmb_4=" & CType(StrAmbiente, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "procEmi_5=1"
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "verProc_6=" & CType(StrVersaoTpSage, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "tpInsc_8=" & CType(StrTipoInscricaoEmpresa, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "nrInsc_9=" & StrNumeroInscricao
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codRubr_13=" & StrCodigoRubrica
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "ideTabRubr_14=" & StrTipoMovimento
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "iniValid_15=" & Mid(StrDataInclusao, 7, 4) & "-" & Mid(StrDataInclusao, 4, 2)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "dscRubr_18=" & StrDescricaoRubrica
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "natRubr_19=" & StrNatRubr
                PrintLine(1, TAB(0), StrLinha)

                If StrTipoRubr = "P" Then
                    StrLinha = "tpRubr_20=1"
                    PrintLine(1, TAB(0), StrLinha)
                Else
                    StrLinha = "tpRubr_20=2"
                    PrintLine(1, TAB(0), StrLinha)
                End If

                StrLinha = "codIncCP_21=" & StrIncideInss
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codIncIRRF_22=" & StrIncideIrrf
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codIncFGTS_23=" & StrIndeFgts
                PrintLine(1, TAB(0), StrLinha)

                ' The alteration block also repeats the validity start under iniValid_44, using
                ' the same yyyy-MM value as iniValid_15.
                StrLinha = "iniValid_44=" & Mid(StrDataInclusao, 7, 4) & "-" & Mid(StrDataInclusao, 4, 2)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "SALVARS1010"
                PrintLine(1, TAB(0), StrLinha)
            ElseIf vTipoDeEvento = 3 Then
                ' The exclusion block carries only the header and the identifying fields, up to
                ' iniValid_15, with no description, nature, type or incidence lines.
                StrLinha = "EXCLUIRS1010"
                PrintLine(1, TAB(0), StrLinha)
                StrLinha = "tpAmb_4=" & CType(StrAmbiente, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "procEmi_5=1"
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "verProc_6=" & CType(StrVersaoTpSage, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "tpInsc_8=" & CType(StrTipoInscricaoEmpresa, Integer)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "nrInsc_9=" & StrNumeroInscricao
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "codRubr_13=" & StrCodigoRubrica
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "ideTabRubr_14=" & StrTipoMovimento
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "iniValid_15=" & Mid(StrDataInclusao, 7, 4) & "-" & Mid(StrDataInclusao, 4, 2)
                PrintLine(1, TAB(0), StrLinha)

                StrLinha = "SALVARS1010"
                PrintLine(1, TAB(0), StrLinha)

            End If
            'FECHA ARQUIVO
            Try
                ' The TX2 must be closed and flushed before the converter reads it from disk.
                FileClose(1)
            Catch ex As Exception

            End Try

            ' The component check runs after the TX2 is already written, so a failure here leaves
            ' the file on disk without any database record.
            If tecnospeed_configuracao_componente() = False Then

                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")

                Exit Function
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' The conversion is expected to write a .XML file with the same base name next to the
            ' TX2, which the signing step then opens.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")

                Exit Function
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try


            ' Signing reads name.XML. The send step below expects the signed output as
            ' name_as.XML.
            If tecnospeed_assinar_evento(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then

                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")

                Exit Function
            End If

            Try
                ' The reply is the text "500" on a communication failure, or otherwise
                ' "protocol|description".
                StrListaErros = tecnospeed_enviar_lote_eventos(Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 1)

                If StrListaErros = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    StrCodigoRetorno = "500"
                    StrDescricaoRetorno = "Erro no serviço"
                    StrMsg = ""
                    StrProtocoloRetorno = ""
                Else
                    StrCodigoRetorno = "201"
                    ' Text after the first "|" becomes the description, and text before it becomes
                    ' the protocol. A reply without "|" makes Mid get length -1 and throw, which
                    ' the Catch below records as code 500.
                    StrDescricaoRetorno = Trim(Mid(StrListaErros, InStr(StrListaErros, "|") + 1, Len(StrListaErros)))
                    StrMsg = ""
                    StrProtocoloRetorno = Trim(Mid(StrListaErros, 1, InStr(StrListaErros, "|") - 1))
                End If
            Catch ex As Exception
                StrCodigoRetorno = "500"
                StrDescricaoRetorno = "Erro no serviço"
                StrMsg = ""
                StrProtocoloRetorno = ""
            End Try

            'CONSULTAR LOTE
            If StrProtocoloRetorno <> "" Then
                ' Runs only when a protocol was parsed. Its result replaces StrListaErros, which
                ' is the value later tested for emptiness.
                StrListaErros = tecnospeed_consultar_lote_eventos(StrProtocoloRetorno, "1010", 0)
            End If

            ' The stored path points to the signed _as.XML file, not to the TX2.
            StrNomeArquivoEnvio = Diretorio & "\S1010\" & Format(dataLoteXML, "ddMMyyyy") & "\" & LngIDArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            'INSERE DADOS NA TABELA DE CADASTRO
            StrSql = "Insert Into arquivo_esocial_s_1010 ("
            StrSql = StrSql & "codigo_rubrica, "
            StrSql = StrSql & "descricao_rubrica, "
            StrSql = StrSql & "tipo_rubrica, "
            StrSql = StrSql & "natureza_rubrica, "
            StrSql = StrSql & "incide_irrf, "
            StrSql = StrSql & "incide_fgts, "
            StrSql = StrSql & "incide_inss, "
            StrSql = StrSql & "usuario, "
            StrSql = StrSql & "data_geracao, "
            StrSql = StrSql & "diretorio_geracao, "
            StrSql = StrSql & "nome_arquivo, "
            StrSql = StrSql & "codigo_geracao, "
            StrSql = StrSql & "descricao_geracao, "
            StrSql = StrSql & "codigo_retorno, "
            StrSql = StrSql & "descricao_retorno, "
            StrSql = StrSql & "data_envio, "
            StrSql = StrSql & "protocolo_envio "
            StrSql = StrSql & ", id_lote "
            StrSql = StrSql & ") Values ( "
            StrSql = StrSql & "'" & StrCodigoRubrica & "', "
            ' Single quotes are doubled in the free-text values and the protocol. The path goes
            ' through EscaparSql.
            StrSql = StrSql & "'" & Replace(StrDescricaoRubrica, "'", "''") & "', "
            StrSql = StrSql & "'" & StrTipoRubr & "', "
            StrSql = StrSql & "'" & StrNatRubr & "', "
            StrSql = StrSql & "'" & StrIncideIrrf & "', "
            StrSql = StrSql & "'" & StrIndeFgts & "', "
            StrSql = StrSql & "'" & StrIncideInss & "', "
            StrSql = StrSql & "'" & usuario.login & "', "
            StrSql = StrSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            StrSql = StrSql & "'" & EscaparSql(StrNomeArquivoEnvio) & "', "
            StrSql = StrSql & "'" & NomeArquivo & "', "
            StrSql = StrSql & "'" & StrCodigoRetorno & "', "
            StrSql = StrSql & "'" & Replace(StrDescricaoRetorno, "'", "''") & "', "
            StrSql = StrSql & "NULL, "
            StrSql = StrSql & "NULL, "
            StrSql = StrSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            StrSql = StrSql & "NULL "
            StrSql = StrSql & ", '" & Replace(StrProtocoloRetorno, "'", "''") & "' "
            StrSql = StrSql & ") "


            ' The log row is written before success is judged, so failed sends are recorded too.
            If Executar(StrSql, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Links the caller's eventosEsocial row to the new file id with the event number 1010.
            ' When vPkey is the default empty string, the update targets rows whose pkey equals
            ' ''.
            StrSql = "Update eventosEsocial SET id_arquivo_esocial = '" & LngIDArquivoEsocial & "', evento_arquivo_esocial = '1010' WHERE pkey = '" & Replace(vPkey, "'", "''") & "' "

            If Executar(StrSql, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If


            ' Both rows are already saved at this point. This check decides only the return value
            ' and the message: a 500 code, or an empty final reply, counts as failure.
            If StrCodigoRetorno = "500" Or (StrListaErros = "") Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            If StrCodigoRetorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ' Reached only with code 201 and a non-empty reply from the send or the batch query.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation + vbOKOnly, "Folha.Net")

            Return True
        Catch ex As Exception
            ' Any exception, including failed conversions, ends here. File number 1 is closed if
            ' it is still open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
