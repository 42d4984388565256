' Builds, signs and sends the eSocial S1005 event for the single company row, then logs the
' attempt in the database. GerarS1005 reads the company and eSocial settings, writes a TX2
' key=value file under Diretorio\S1005\ddMMyyyy\<event id>\Envio\, and passes it through four
' component calls in a fixed order: configure, convert TX2 to XML, sign, send. Each step reads the
' file the step before it produced, and any failure shows a message and returns False. The send
' result is stored in arquivo_esocial_s_1005, and the row in eventosEsocial matching vPkey is
' linked to it. The form-level fields NomeArquivo and NomeArquivoRetorno are overwritten on every
' call.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports System.IO

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    Function GerarS1005(ByVal vTipoMovimento As Integer, Optional vExclusao As Boolean = False, Optional vPkey As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        Try
            ' The name is S1005_ followed by a 14-digit yyyyMMddHHmmss stamp, with each part
            ' zero-padded (hour 9 becomes "09"). Two calls in the same second produce the same
            ' name.
            NomeArquivo = "S1005_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno" & ".xml"
            ' NomeArquivo ends in .TX2. The later steps derive the .XML and _as.XML names from it
            ' by replacing that extension.
            NomeArquivo = NomeArquivo & ".TX2"

            Dim vRESP_ID1 As String = String.Empty
            Dim vRESP_ID2 As String = String.Empty
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset

            ' The company's legal-nature code is checked against this comma-separated list with
            ' InStr, which is a substring test. A listed code makes nrInsc_9 the 8-digit CNPJ root
            ' instead of the full CNPJ.
            Dim vNatJuridicaDestaEmpresa As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"

            'EVENTO S1005
            Dim vNatJuridicaCodigo As String = String.Empty
            Dim vVersaoProcessoEmissao As String = "1"
            Dim vVersaoDoAplicativoDeGeracao As String = "1"
            Dim vVersaoDoAplicativoDeGeracaoDll As String = Application.ProductVersion
            Dim vTipoDeInscricao As String = "1" 'usaremos cnpj
            Dim vCnpjSede As String = String.Empty
            Dim vCnpjMatriz As String = String.Empty
            Dim vCnpjCopiaDiretorio As String = String.Empty
            Dim vCnaePrincipal As String = String.Empty
            Dim vRatCodigo As String = String.Empty
            Dim vTipoProcessoRatEAD As String = String.Empty
            Dim vTextoProcessoRatEAD As String = String.Empty
            Dim vTemRatEAD As Integer = 0
            Dim vFapCodigo As String = String.Empty
            Dim vTipoProcessoFapEAD As String = String.Empty
            Dim vTextoProcessoFapEAD As String = String.Empty
            Dim vTemFapEAD As Integer = 0
            Dim vProcessoDeApCodigo As String = String.Empty
            Dim vProcessoDePcdCodigo As String = String.Empty
            Dim vEventoEsocial As Long = 0
            Dim vCodigoRetornoEsocial As String = String.Empty
            Dim vDescricoes As String = String.Empty
            Dim vRetornoWebService As String = String.Empty
            Dim vLocalDoArquivoXml As String = String.Empty
            Dim vNomeEmpresa As String = String.Empty
            Dim vPkeyEventosEsocial As String = String.Empty
            Dim vDataFim As String = String.Empty
            Dim vNomeArquivoRetornoWebService As String = String.Empty
            Dim vRESP_ID3 As String = String.Empty
            Dim vTpAmbiente As String = String.Empty
            Dim vDataInicio As String = String.Empty
            Dim vDescricaoRetornoEsocial As String = String.Empty

            ' Only the first row of Empresa is used. If the query fails or returns no rows, the
            ' variables stay empty and the checks further down stop the call.
            vSQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(vSQL, vRs, True, True) Then
                If Not vRs.EOF Then

                    ' Hyphens are removed so that, for example, "101-5" becomes "1015" and can
                    ' match the list.
                    vNatJuridicaCodigo = Replace(vRs.Fields("nat_juridica").Value & "", "-", "")
                    ' An empty code also matches, because InStr with an empty search string
                    ' returns 1. The empty-code check below rejects that case anyway.
                    If InStr(vNatJuridicaDestaEmpresa, vNatJuridicaCodigo) > 0 Then
                        vCnpjSede = Mid(vRs.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCnpjSede = vRs.Fields("cnpj").Value.ToString.Trim
                        ' cnpj_formatado is read only for legal natures outside the list. When
                        ' set, it is what the insert stores as inscricao.
                        vNomeEmpresa = vRs.Fields("cnpj_formatado").Value.ToString.Trim
                    End If

                    vCnpjMatriz = vRs.Fields("cnpj").Value.ToString.Trim
                    vCnaePrincipal = vRs.Fields("cnae").Value.ToString.Trim

                    ' A non-empty rat_dif_cnae takes priority over rat. It also brings in the
                    ' process type and text and sets vTemRatEAD, which is what allows the
                    ' tpProc_24/nrProc_25/codSusp_26 lines to be written.
                    If vRs.Fields("rat_dif_cnae").Value.ToString.Trim <> String.Empty Then
                        vRatCodigo = vRs.Fields("rat_dif_cnae").Value.ToString.Trim
                        vTipoProcessoRatEAD = vRs.Fields("proc_rat_dif_cnae").Value.ToString.Trim
                        vTextoProcessoRatEAD = vRs.Fields("susp_rat_dif_cnae").Value.ToString.Trim
                        vTemRatEAD = 1
                    Else
                        vRatCodigo = vRs.Fields("rat").Value.ToString.Trim
                    End If

                    ' FAP follows the same override rule as RAT. FormatNumber gives four decimal
                    ' places in the current culture's format, and a non-numeric value throws and
                    ' ends in the outer Catch.
                    If vRs.Fields("fap_dif_cnae").Value.ToString.Trim <> String.Empty Then
                        vFapCodigo = FormatNumber(vRs.Fields("fap_dif_cnae").Value.ToString.Trim, 4)
                        vTipoProcessoFapEAD = vRs.Fields("proc_fap_dif_cnae").Value.ToString.Trim
                        vTextoProcessoFapEAD = vRs.Fields("susp_fap_dif_cnae").Value.ToString.Trim
                        vTemFapEAD = 1
                    Else
                        vFapCodigo = FormatNumber(vRs.Fields("fap").Value.ToString.Trim, 4)
                    End If

                    vProcessoDeApCodigo = vRs.Fields("proc_dispensa_contr_apr").Value.ToString.Trim
                    vProcessoDePcdCodigo = vRs.Fields("proc_dispensa_contr_pcd").Value.ToString.Trim
                    vPkeyEventosEsocial = vRs.Fields("id").Value.ToString.Trim
                    ' data_inclusao is kept as text. iniValid_15 later reads characters 7-10 as
                    ' the year and 4-5 as the month, so it expects a dd/MM/yyyy-style string. A
                    ' null value gives just "-".
                    vDataInicio = IIf(IsDBNull(vRs.Fields("data_inclusao").Value), "", vRs.Fields("data_inclusao").Value).ToString.Trim

                End If
            End If
            ' The recordset is closed here so vRs can be reused for the configuracoes_esocial
            ' query.
            If Not vRs Is Nothing Then vRs.Close()

            If vNatJuridicaCodigo = String.Empty Then
                MsgBox("Natureza jurídica não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If vCnpjSede = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If


            vRESP_ID1 = "ID1"
            If Len(vCnpjSede) = 8 Then
                vRESP_ID2 = New String("0", 6)
                vRESP_ID1 = vRESP_ID1 & vCnpjSede & vRESP_ID2
            Else
                vRESP_ID1 = vRESP_ID1 & vCnpjSede
            End If

            vRESP_ID1 = vRESP_ID1 & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            vRESP_ID1 = vRESP_ID1 & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vRESP_ID2 = New String("0", 5)
            vRESP_ID1 = vRESP_ID1 & vRESP_ID2

            ' The returned number becomes a folder level in the output path. Zero is treated as
            ' "not found" and stops the call.
            vEventoEsocial = VerificarUltimoArquivoEnviado(1005)
            If vEventoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            Dim vDatAtual As DateTime = Date.Now
            ' The target folder is Diretorio\S1005\<today as ddMMyyyy>\<event id>\Envio\. It is
            ' created when absent, so later writes can assume it exists.
            If Not Directory.Exists(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\")
            End If

            ' An earlier file with the same name, from a call in the same second, is removed
            ' before this one is written.
            If File.Exists(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & NomeArquivo)
            End If

            vSQL = "Select * From configuracoes_esocial "
            If Consultar(vSQL, vRs, True, True) Then
                If Not vRs.EOF Then
                    ' Only the first two characters of ambiente are kept. They become tpAmb_4
                    ' after the Integer conversion, so "02" is written as 2.
                    vTpAmbiente = Strings.Left(vRs.Fields("ambiente").Value.ToString.Trim, 2)
                    ' When prefixo is present, it replaces the application version as the source
                    ' of verProc_6.
                    vVersaoDoAplicativoDeGeracaoDll = IIf(IsDBNull(vRs.Fields("prefixo").Value), "", vRs.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vRs.Close()
                    Return False
                End If
            End If
            If Not vRs Is Nothing Then vRs.Close()

            ' The prefix must be numeric, because the conversion throws otherwise. An empty prefix
            ' falls back to "1".
            If vVersaoDoAplicativoDeGeracaoDll <> String.Empty Then
                vVersaoDoAplicativoDeGeracaoDll = CType(vVersaoDoAplicativoDeGeracaoDll, Integer)
            Else
                vVersaoDoAplicativoDeGeracaoDll = "1"
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'gerar tx2, assinar e enviar
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            Try : FileClose(1) : Catch ex As Exception : End Try
            ' File number 1 is shared with any other code using that handle. The FileClose just
            ' above frees it in case an earlier run left it open.
            FileOpen(1, Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)
            ' 1 writes an inclusion, 2 an alteration and 3 an exclusion. Any other value leaves
            ' the file empty, and the later steps still run on it.
            If vTipoDeEvento = 1 Then 'inclusão
                vRESP_ID3 = "INCLUIRS1005"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "tpAmb_4=" & CType(vTpAmbiente, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "procEmi_5=1"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "verProc_6=" & CType(vVersaoDoAplicativoDeGeracaoDll, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_8=" & CType(vTipoDeInscricao, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                ' nrInsc_9 is the sede value: an 8-digit root or a full CNPJ, depending on the
                ' legal-nature list. nrInsc_14 always gets the full CNPJ.
                vRESP_ID3 = "nrInsc_9=" & vCnpjSede
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_13=" & vTipoDeInscricao
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_14=" & vCnpjMatriz
                PrintLine(1, TAB(0), vRESP_ID3)

                ' The validity start is written as yyyy-MM, built from the text positions of
                ' data_inclusao.
                vRESP_ID3 = "iniValid_15=" & Mid(vDataInicio, 7, 4) & "-" & Mid(vDataInicio, 4, 2)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "cnaePrep_18=" & vCnaePrincipal
                PrintLine(1, TAB(0), vRESP_ID3)
                If vTemRatEAD = 1 Then
                    ' Both the process type and the suspension text must be filled. Otherwise the
                    ' whole RAT process group is left out even though vTemRatEAD is 1.
                    If vTipoProcessoRatEAD <> String.Empty And vTextoProcessoRatEAD <> String.Empty Then
                        ' The first character of the stored process value is the process type, and
                        ' characters 2-23, trimmed, are the number. For example, "1 0012345" gives
                        ' tpProc "1" and nrProc "0012345".
                        vRESP_ID3 = "tpProc_24=" & Mid(vTipoProcessoRatEAD, 1, 1)
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "nrProc_25=" & Mid(vTipoProcessoRatEAD, 2, 22).ToString.Trim
                        PrintLine(1, TAB(0), vRESP_ID3)
                        ' In this branch, vRatCodigo holds rat_dif_cnae.
                        vRESP_ID3 = "codSusp_26=" & vRatCodigo
                        PrintLine(1, TAB(0), vRESP_ID3)
                    End If
                End If
                ' The FAP process group uses the same layout as the RAT group: a type character
                ' followed by a number of up to 22 characters.
                If vTemFapEAD = 1 Then
                    If vTipoProcessoFapEAD <> String.Empty And vTextoProcessoFapEAD <> String.Empty Then
                        vRESP_ID3 = "tpProc_28=" & Mid(vTipoProcessoFapEAD, 1, 1)
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "nrProc_29=" & Mid(vTipoProcessoFapEAD, 2, 22).ToString.Trim
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "codSusp_30=" & vRatCodigo
                        PrintLine(1, TAB(0), vRESP_ID3)
                    End If
                End If
                ' The apprentice and disabled-worker court process numbers are written only when
                ' present. Without them, the keys are not emitted at all.
                If vProcessoDeApCodigo <> String.Empty Then
                    vRESP_ID3 = "nrProcJud_39=" & vProcessoDeApCodigo
                    PrintLine(1, TAB(0), vRESP_ID3)
                End If
                If vProcessoDePcdCodigo <> String.Empty Then
                    vRESP_ID3 = "nrProcJud_45=" & vProcessoDePcdCodigo
                    PrintLine(1, TAB(0), vRESP_ID3)
                End If
                ' Each INCLUIR/ALTERAR/EXCLUIR header must be closed by SALVARS1005 for the
                ' component to take the record.
                vRESP_ID3 = "SALVARS1005"
                PrintLine(1, TAB(0), vRESP_ID3)
            ElseIf vTipoDeEvento = 2 Then 'alteração
                ' The alteration writes the same identifiers as the inclusion, plus several keys
                ' with empty values (fimValid_16, cnpjResp_48, aliqRat_20, fap_21 and others), so
                ' those fields go out blank.
                vRESP_ID3 = "ALTERARS1005"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "tpAmb_4=" & CType(vTpAmbiente, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "procEmi_5=1"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "verProc_6=" & CType(vVersaoDoAplicativoDeGeracaoDll, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_8=" & CType(vTipoDeInscricao, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_9=" & vCnpjSede
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_13 =" & vTipoDeInscricao
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_14=" & vCnpjMatriz
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "iniValid_15=" & Mid(vDataInicio, 7, 4) & "-" & Mid(vDataInicio, 4, 2)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "fimValid_16="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "cnaePrep_18=" & vCnaePrincipal
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "cnpjResp_48="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "aliqRat_20="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "fap_21="
                PrintLine(1, TAB(0), vRESP_ID3)

                If vTemRatEAD = 1 Then
                    If vTipoProcessoRatEAD <> String.Empty And vTextoProcessoRatEAD <> String.Empty Then
                        vRESP_ID3 = "tpProc_24=" & Mid(vTipoProcessoRatEAD, 1, 1)
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "nrProc_25=" & Mid(vTipoProcessoRatEAD, 2, 22).ToString.Trim
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "codSusp_26=" & vRatCodigo
                        PrintLine(1, TAB(0), vRESP_ID3)
                    End If
                End If
                If vTemFapEAD = 1 Then
                    If vTipoProcessoFapEAD <> String.Empty And vTextoProcessoFapEAD <> String.Empty Then
                        vRESP_ID3 = "tpProc_28=" & Mid(vTipoProcessoFapEAD, 1, 1)
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "nrProc_29=" & Mid(vTipoProcessoFapEAD, 2, 22).ToString.Trim
                        PrintLine(1, TAB(0), vRESP_ID3)
                        vRESP_ID3 = "codSusp_30=" & vRatCodigo
                        PrintLine(1, TAB(0), vRESP_ID3)
                    End If
                End If
                vRESP_ID3 = "tpCaepf_32="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "indSubstPatrObra_34="
                PrintLine(1, TAB(0), vRESP_ID3)
                If vProcessoDeApCodigo <> String.Empty Then
                    vRESP_ID3 = "nrProcJud_39=" & vProcessoDeApCodigo
                    PrintLine(1, TAB(0), vRESP_ID3)
                End If

                ' The INCLUIRINFOENTEDUC_41 and SALVARINFOENTEDUC_41 lines bracket a nested group,
                ' here holding only an empty nrInsc_42.
                vRESP_ID3 = "INCLUIRINFOENTEDUC_41"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_42="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "SALVARINFOENTEDUC_41"
                PrintLine(1, TAB(0), vRESP_ID3)

                If vProcessoDePcdCodigo <> String.Empty Then
                    vRESP_ID3 = "nrProcJud_45=" & vProcessoDePcdCodigo
                    PrintLine(1, TAB(0), vRESP_ID3)
                End If
                vRESP_ID3 = "iniValid_46="
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "fimValid_47="
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "SALVARS1005"
                PrintLine(1, TAB(0), vRESP_ID3)

            ElseIf vTipoDeEvento = 3 Then 'exclusao
                ' The exclusion carries only the environment, version, inscriptions and validity
                ' period. No CNAE, RAT, FAP or process data is sent.
                vRESP_ID3 = "EXCLUIRS1005"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "tpAmb_4=" & CType(vTpAmbiente, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "procEmi_5=1"
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "verProc_6=" & CType(vVersaoDoAplicativoDeGeracaoDll, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_8=" & CType(vTipoDeInscricao, Integer)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_9=" & vCnpjSede
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "tpInsc_13=" & vTipoDeInscricao
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "nrInsc_14=" & vCnpjMatriz
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "iniValid_15=" & Mid(vDataInicio, 7, 4) & "-" & Mid(vDataInicio, 4, 2)
                PrintLine(1, TAB(0), vRESP_ID3)
                vRESP_ID3 = "fimValid_16="
                PrintLine(1, TAB(0), vRESP_ID3)

                vRESP_ID3 = "SALVARS1005"
                PrintLine(1, TAB(0), vRESP_ID3)

            End If

            ' The TX2 must be closed before the conversion step reads it.
            Try : FileClose(1) : Catch ex As Exception : End Try
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            Try : FileClose(1) : Catch ex As Exception : End Try
            ' Conversion writes an .XML file next to the TX2 with the same base name. The signing
            ' step below opens that name.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            Try : FileClose(1) : Catch ex As Exception : End Try
            ' Signing produces the _as.XML file, which is the one the send and the database record
            ' refer to.
            If Not tecnospeed_assinar_evento(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            Try
                ' The reply is expected as "protocol|description". The literal "500" signals a
                ' communication failure.
                vRetornoWebService = tecnospeed_enviar_lote_eventos(Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 1)
                If vRetornoWebService = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vCodigoRetornoEsocial = "500"
                    vDescricoes = "Erro no serviço"
                    vNomeArquivoRetornoWebService = ""
                    vDescricaoRetornoEsocial = ""
                Else
                    vCodigoRetornoEsocial = "201"
                    ' The text after the first "|" becomes the description, and the text before it
                    ' becomes the protocol. With no "|", Mid gets a length of -1 and throws, so
                    ' the Catch below records code 500.
                    vDescricoes = Trim(Mid(vRetornoWebService, InStr(vRetornoWebService, "|") + 1, Len(vRetornoWebService)))
                    vNomeArquivoRetornoWebService = ""
                    vDescricaoRetornoEsocial = Trim(Mid(vRetornoWebService, 1, InStr(vRetornoWebService, "|") - 1))
                End If

            Catch ex As Exception
                ' Any exception during the send is recorded as code 500 with an empty protocol, so
                ' the lot consultation below is skipped.
                vCodigoRetornoEsocial = "500"
                vDescricoes = "Erro no serviço"
                vNomeArquivoRetornoWebService = ""
                vDescricaoRetornoEsocial = ""
            End Try
            If vDescricaoRetornoEsocial <> String.Empty Then
                ' The consultation result replaces vRetornoWebService. The empty-result check at
                ' the end therefore tests this reply, not the send reply.
                vRetornoWebService = tecnospeed_consultar_lote_eventos(vDescricaoRetornoEsocial, "1005", 0)
            End If

            vLocalDoArquivoXml = Diretorio & "\S1005\" & Format(vDatAtual, "ddMMyyyy") & "\" & vEventoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")


            ' The log row is inserted whether the send succeeded or not. Failed attempts are
            ' therefore kept with code 500 before the final outcome message.
            vSQL = "Insert Into arquivo_esocial_s_1005 ("
            vSQL = vSQL & "tipo_inscricao, "
            vSQL = vSQL & "inscricao, "
            vSQL = vSQL & "cnae, "
            vSQL = vSQL & "rat, "
            vSQL = vSQL & "fap, "
            vSQL = vSQL & "rat_ajustado, "
            vSQL = vSQL & "jovem_aprendiz, "
            vSQL = vSQL & "deficiente, "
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
            vSQL = vSQL & "'" & vTipoDeInscricao & "', "
            ' inscricao gets the formatted CNPJ for legal natures outside the list, and the sede
            ' CNPJ or root otherwise.
            If vNomeEmpresa <> String.Empty Then
                vSQL = vSQL & "'" & vNomeEmpresa & "', "
            Else
                vSQL = vSQL & "'" & vCnpjSede & "', "
            End If
            vSQL = vSQL & "'" & vCnaePrincipal & "', "
            vSQL = vSQL & "'" & vRatCodigo & "', "
            vSQL = vSQL & "'" & vFapCodigo & "', "
            ' rat_ajustado stores the FAP-override flag (0 or 1). jovem_aprendiz and deficiente
            ' store the process numbers, or '0' when there is none.
            vSQL = vSQL & "'" & vTemFapEAD & "', "
            If vProcessoDeApCodigo = "" Then
                vSQL = vSQL & "'0', "
            Else
                vSQL = vSQL & "'" & vProcessoDeApCodigo & "', "
            End If
            If vProcessoDePcdCodigo = "" Then
                vSQL = vSQL & "'0', "
            Else
                vSQL = vSQL & "'" & vProcessoDePcdCodigo & "', "
            End If
            vSQL = vSQL & "'" & usuario.login & "', "
            ' data_geracao and data_envio both take the current time. data_retorno and
            ' protocolo_envio stay NULL.
            vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            ' Of the text values, only the path, the description and the protocol are escaped.
            ' Backslashes are doubled for MySQL, and quotes are doubled.
            vSQL = vSQL & "'" & EscaparSql(vLocalDoArquivoXml) & "', "
            vSQL = vSQL & "'" & NomeArquivo & "', "
            vSQL = vSQL & "'" & vCodigoRetornoEsocial & "', "
            vSQL = vSQL & "'" & Replace(Replace(vDescricoes, "\", "\\"), "'", "''") & "', "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "NULL "
            ' id_lote gets the protocol, the text before "|", which is empty when the send failed.
            vSQL = vSQL & ", '" & Replace(Replace(vDescricaoRetornoEsocial, "\", "\\"), "'", "''") & "' "
            vSQL = vSQL & ") "

            If Not Executar(vSQL, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            'Atualiza pkey 
            vSQL = "Update eventosEsocial " &
                   "SET id_arquivo_esocial = '" & vEventoEsocial & "', evento_arquivo_esocial = '1005' " &
                   "WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            ' The eventosEsocial row whose pkey equals vPkey is linked to this file's event id and
            ' to event 1005. If nothing matches, Executar still decides success.
            If Not Executar(vSQL, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Both database writes are already done at this point, so a False result here still
            ' leaves the log row and the link in place.
            If vCodigoRetornoEsocial = "500" Or vRetornoWebService = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            ElseIf vCodigoRetornoEsocial <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            End If

            ' Success is reported only when the code is "201" and the lot consultation returned
            ' text.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation, "Folha.Net")
            Return True

        Catch ex As Exception
            ' Any exception, including a failed Integer conversion above, ends here with False.
            ' Handle 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            ' The raw exception message is shown, and no log row is written for failures raised
            ' before the insert.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
