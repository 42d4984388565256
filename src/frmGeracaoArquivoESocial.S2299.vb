' Builds, converts, signs and sends an eSocial S-2299 termination event for one employee, then
' records the outcome. GerarS2299 reads the Empresa row, the employee's termination and its detail
' rows, and the eSocial settings through one reused ADODB recordset. It checks each required value
' and returns False with a message at the first one that is missing. It then writes a TX2 text
' file of INCLUIR/SALVAR-bracketed key=value lines into a folder for the current date and event
' id. The file goes through the component's configure, XML conversion, signing and sending steps
' in that order, each using the file the previous step produced. The send result is stored in
' arquivo_esocial_s_2299 and linked in eventosEsocial before success or failure is reported.
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.IO
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the event was sent, both database writes succeeded and the generation
    ''' code is 201; every other path shows a message and returns False. vTipoDeEvento 2 marks a
    ''' rectification and needs vRecibo. vPkey selects the eventosEsocial row that is updated at the
    ''' end.
    ''' </summary>
    Public Function GerarS2299(ByVal vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try

            ' NomeArquivo and NomeArquivoRetorno are not declared here, so they keep these values
            ' after the call. The base name is S2299_ plus yyyyMMddHHmmss, with each part padded
            ' to two digits (month 3 gives "03"). Today and TimeOfDay are read separately.
            NomeArquivo = "S2299_" + CStr(Today.Year) + CStr(Today.Month).PadLeft(2, "0") + CStr(Today.Day).PadLeft(2, "0")
            NomeArquivo = NomeArquivo + CStr(TimeOfDay.Hour).PadLeft(2, "0") + CStr(TimeOfDay.Minute).PadLeft(2, "0") + CStr(TimeOfDay.Second).PadLeft(2, "0")

            NomeArquivoRetorno = NomeArquivo + "_retorno.xml"
            NomeArquivo = NomeArquivo + ".TX2"

            Dim vNrRecibo As String = String.Empty
            Dim vTpInsc As String = "1"
            Dim vNrInsc As String = String.Empty
            Dim vNrDoc3 As String = String.Empty
            Dim vIndCoop As String = "1"
            Dim vIndConstr As String = "1"
            ' This default is replaced by the prefixo setting when the configuracoes_esocial row
            ' exists, and becomes "1" when that value is empty.
            Dim vVerProc As String = Application.ProductVersion
            Dim strSql As String = String.Empty
            Dim rst As New ADODB.Recordset
            ' Matching uses a plain substring search with InStr, not a split on the commas, so any
            ' legal-nature text contained in this string counts as a match.
            Dim vListaEstadoBrasilNatJurEmpresa As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim vNatJurEmpresa As String = String.Empty
            Dim vIndPAT As String = "1"
            Dim vCpfTrab As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vMotDeslig As String = String.Empty
            Dim vDataDeslig As String = String.Empty
            Dim vIndPagtoAvPrv As String = String.Empty
            Dim vDtProjFimAvPrv As String = String.Empty
            Dim vPensAlim As String = String.Empty
            Dim vPercAliment As String = String.Empty
            Dim vIdeDmDev As String = String.Empty
            Dim vCodLotacao As String = String.Empty
            Dim vCodRubr As String = String.Empty
            Dim vIdeTabRubr As String = String.Empty
            Dim vVrRubr As String = String.Empty
            Dim vNisTrab As String = String.Empty
            Dim vNrInsc2 As String = String.Empty
            Dim vGrauExp As String = "1"
            Dim vIdEvento As Long = 0
            Dim vcodigo_geracao As String = String.Empty
            Dim vdescricao_geracao As String = String.Empty
            Dim vRetLoteEventos As String = String.Empty
            Dim vDiretorioGeracao As String = String.Empty
            Dim vdescricao_retorno As String = String.Empty
            Dim vdata_retorno As String = String.Empty
            Dim vcodigo_retorno As String = String.Empty
            Dim vCmpTx As String = String.Empty
            Dim vTpAmb As String = String.Empty
            Dim vprotocolo_envio As String = String.Empty

            ' A rectification must reference the receipt of the event it corrects. Without one,
            ' the method stops before it touches the database or the disk.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            '------------------------------------------------------------------
            ' Selecionar registros da tabela EMPRESA
            '------------------------------------------------------------------

            strSql = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"

            ' Consultar fills rst. Only the first Empresa row is read, and if the query fails or
            ' returns no rows, the empty checks below stop the method.
            If Modulos.classMySQL.Consultar(strSql, rst) = True Then
                If Not rst.EOF Then
                    ' Dashes are removed so the legal-nature code matches the list's form. When
                    ' InStr finds it anywhere in the list, nrInsc becomes the first 8 characters of the
                    ' trimmed cnpj; otherwise it is the whole value.
                    vNatJurEmpresa = Replace(rst.Fields("nat_juridica").Value, "-", "")
                    If InStr(vListaEstadoBrasilNatJurEmpresa, vNatJurEmpresa) > 0 Then
                        vNrInsc = Mid(rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vNrInsc = rst.Fields("cnpj").Value.ToString.Trim
                    End If
                    ' The lotação code written to codLotacao_37 and codLotacao_121 is the Empresa
                    ' row's id, not a separate field.
                    vCodLotacao = rst.Fields("id").Value.ToString.Trim
                    '------------------------------------------------------------------
                    ' 01-01-2013 - Incluído formatação do cnpj
                    '------------------------------------------------------------------
                    vNrInsc2 = DesFormatar(rst.Fields("cnpj").Value.ToString.Trim)
                End If
            End If

            ' rst is closed after each query so the same object can be reopened by the next
            ' Consultar call.
            If Not rst Is Nothing Then rst.Close()

            If vNrInsc = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vCodLotacao = String.Empty Then
                MsgBox("Código de lotação não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vNrInsc2 = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The two subqueries depend only on the employee, so they give the same value on every
            ' joined row. indPagtoAPI is 'N' when id_aviso is NULL or 0 and 'S' otherwise.
            ' dtProjFimAPI reuses the termination date.
            strSql = "Select c.cpf As cpfTrab, c.id As matricula, r.mtvDeslig, r.data_demissao As dtDeslig, "
            strSql += "Case When IfNull(r.id_aviso, 0) = 0 Then 'N' Else 'S' End As indPagtoAPI, "
            strSql += "r.data_demissao As dtProjFimAPI, "
            strSql += "(Select id_evento From " & classPrincipal.mySqlDataBase & ".`rescisao_det` Where id_colaborador = " & vIdColaborador & " And descricao = 'Pensão alimentícia') as pensAlim_21, "
            strSql += "(Select quantidade From " & classPrincipal.mySqlDataBase & ".`rescisao_det` Where id_colaborador = " & vIdColaborador & " And descricao = 'Pensão alimentícia') as percAliment, "
            ' ideDmDev joins the employee id and the admission date with dashes removed, so id 57
            ' with a date stored as YYYY-MM-DD gives "57YYYYMMDD".
            strSql += "replace(CONCAT(r.id_colaborador,r.data_admissao),'-','') As ideDmDev, "
            strSql += "rd.id_evento As codRubr, rd.id_evento As ideTabRubr, rd.valor As vrRubr, "
            strSql += "c.pis_pasep As nisTrab "
            strSql += "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
            strSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON c.id = r.id_colaborador "
            ' The join with rescisao_det yields one row per detail row, and only the first is
            ' read. The rubric fields taken from it are used only for the empty checks; the rubric
            ' lines in the file come from two later queries.
            strSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao_det` rd ON r.id_colaborador = rd.id_colaborador "
            strSql += "Where c.id = " & vIdColaborador & " "

            If Modulos.classMySQL.Consultar(strSql, rst) = True Then
                If Not rst.EOF Then
                    vCpfTrab = DesFormatar(rst.Fields("cpfTrab").Value.ToString.Trim)
                    ' The CPF must have exactly 11 characters after DesFormatar. Because rst is
                    ' closed and the method returns here, no later value is read.
                    If vCpfTrab.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rst.Close()
                        Return False
                    End If
                    vMatricula = rst.Fields("matricula").Value.ToString.Trim
                    vMotDeslig = rst.Fields("mtvDeslig").Value.ToString.Trim
                    ' The first 10 characters are taken as dd/MM/yyyy and reordered by position
                    ' into yyyy-MM-dd. This depends on how ToString formats the date value.
                    vDataDeslig = Mid(rst.Fields("dtDeslig").Value.ToString.Trim, 1, 10)
                    If vDataDeslig <> String.Empty Then vDataDeslig = Mid(vDataDeslig, 7, 4) + "-" + Mid(vDataDeslig, 4, 2) + "-" + Mid(vDataDeslig, 1, 2)
                    vIndPagtoAvPrv = rst.Fields("indPagtoAPI").Value.ToString.Trim
                    vDtProjFimAvPrv = Mid(rst.Fields("dtProjFimAPI").Value.ToString.Trim, 1, 10)
                    ' The same reordering runs with no empty check, so an empty value becomes "--"
                    ' and still passes into dtProjFimAPI_20.
                    vDtProjFimAvPrv = Mid(vDtProjFimAvPrv, 7, 4) + "-" + Mid(vDtProjFimAvPrv, 4, 2) + "-" + Mid(vDtProjFimAvPrv, 1, 2)
                    ' pensAlim is "1" when a 'Pensão alimentícia' detail row exists and "0"
                    ' otherwise. percAliment is that row's quantity, or "0" when there is none.
                    vPensAlim = IIf(IsDBNull(rst.Fields("pensAlim_21").Value), "0", "1")
                    vPercAliment = IIf(IsDBNull(rst.Fields("percAliment").Value), "0", rst.Fields("percAliment").Value)
                    vIdeDmDev = rst.Fields("ideDmDev").Value.ToString.Trim
                    vCodRubr = rst.Fields("codRubr").Value.ToString.Trim
                    vIdeTabRubr = rst.Fields("ideTabRubr").Value.ToString.Trim
                    vVrRubr = rst.Fields("vrRubr").Value.ToString.Trim
                    vNisTrab = rst.Fields("nisTrab").Value.ToString.Trim
                End If
            End If

            If Not rst Is Nothing Then rst.Close()

            ' When the employee query returns no row, every field stays empty, and this first
            ' check is the one that stops the method.
            If vCpfTrab = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vMotDeslig = String.Empty Then
                MsgBox("Motivo de desligamento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vDataDeslig = String.Empty Then
                MsgBox("Data de desligamento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vIndPagtoAvPrv = String.Empty Then
                MsgBox("Indicativo de aviso prévio pago pelo empregrador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vPensAlim = String.Empty Then
                MsgBox("Indicativo de pensão alimentícia não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                ' vPensAlim is compared with the number 0 by implicit conversion, so the
                ' percentage is required only when the flag is "1".
                If vPensAlim <> 0 Then
                    If vPercAliment = String.Empty Then
                        MsgBox("Percentual de pensão alimentícia não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                End If
            End If

            If vIdeDmDev = String.Empty Then
                MsgBox("Id da rescisão não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vCodRubr = String.Empty Then
                MsgBox("Código da rubrica não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vIdeTabRubr = String.Empty Then
                MsgBox("Código da rescisão não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vVrRubr = String.Empty Then
                MsgBox("Valor da rubrica não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vNisTrab = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            '-----------------------------------------------------------------------------
            ' Realiza a geração do id do evento
            '-----------------------------------------------------------------------------
            vNrRecibo = "ID1"
            If Len(vNrInsc) = 8 Then
                vNrDoc3 = New [String]("0"c, 6)
                vNrRecibo = vNrRecibo + vNrInsc + vNrDoc3
            Else
                vNrRecibo = vNrRecibo + vNrInsc
            End If

            vNrRecibo = vNrRecibo + CStr(Today.Year) + CStr(Today.Month).PadLeft(2, "0") + CStr(Today.Day).PadLeft(2, "0")
            vNrRecibo = vNrRecibo + CStr(TimeOfDay.Hour).PadLeft(2, "0") + CStr(TimeOfDay.Minute).PadLeft(2, "0") + CStr(TimeOfDay.Second).PadLeft(2, "0")

            vNrDoc3 = New [String]("0"c, 5)
            vNrRecibo = vNrRecibo + vNrDoc3

            '------------------------------------------------------------------
            ' Verificar o último arquivo no eSocial disponível para geração
            '------------------------------------------------------------------
            vIdEvento = VerificarUltimoArquivoEnviado(2299)
            If vIdEvento = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            '------------------------------------------------------------------------
            ' Verificar se existe o diretório da empresa e o diretório temporário
            '------------------------------------------------------------------------
            Dim vData As DateTime = DateTime.Now

            ' The path is Diretorio\S2299\ddMMyyyy\<event id>\Envio\. CreateDirectory also creates
            ' any missing parent folders.
            If Not System.IO.Directory.Exists(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\")
            End If

            '------------------------------------------------------------------------
            ' Verificar se arquivo existe; se existir, apagar
            '------------------------------------------------------------------------
            If System.IO.File.Exists(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & NomeArquivo)
            End If

            '------------------------------------------------------------------------
            ' Obter dados da tabela configurações eSocial
            '------------------------------------------------------------------------
            strSql = "Select * From configuracoes_esocial "

            If Modulos.classMySQL.Consultar(strSql, rst) = True Then
                If Not rst.EOF Then
                    ' tpAmb is the first two characters of the ambiente setting and is later
                    ' converted with CInt. If the query succeeds but returns no row, the method
                    ' stops here with a message.
                    vTpAmb = Microsoft.VisualBasic.Left(rst.Fields("ambiente").Value.ToString.Trim, 2)
                    vVerProc = IIf(IsDBNull(rst.Fields("prefixo").Value), "", rst.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If

            If Not rst Is Nothing Then rst.Close()

            ' The prefix is converted to an integer and stored back as text. When it is empty, "1"
            ' is used as the process version.
            If vVerProc <> String.Empty Then
                vVerProc = CInt(vVerProc)
            Else
                vVerProc = "1"
            End If

            '----------------------------------------
            ' Gerar info do evento 
            '----------------------------------------
            Try
                ' File number 1 is closed in case an earlier run left it open. The error raised
                ' when it is not open is ignored.
                FileSystem.FileClose(1)
            Catch ex As System.Exception
            End Try

            ' OpenMode.Output creates the file or truncates it. Every PrintLine below writes to
            ' file number 1.
            FileSystem.FileOpen(1, Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & NomeArquivo, OpenMode.Output, , , -1)

            ' The TX2 layout opens a record with INCLUIR<name> and closes it with SALVAR<name>.
            ' Fields go between these as key=value lines, and each key carries a numeric suffix.
            vCmpTx = "INCLUIRS2299"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' A rectification writes indRetif_4=2 followed by the original receipt. A new event
            ' writes indRetif_4=1 and no receipt line.
            If vTipoDeEvento = 2 Then
                vCmpTx = "indRetif_4=2"
                FileSystem.PrintLine(1, TAB(0), vCmpTx)
                vCmpTx = "nrRecibo_5=" & vRecibo
                FileSystem.PrintLine(1, TAB(0), vCmpTx)
            Else
                vCmpTx = "indRetif_4=1"
                FileSystem.PrintLine(1, TAB(0), vCmpTx)
            End If

            ' Fields with no value are still written as "key=" lines, so every key of the layout
            ' is present in the file.
            vCmpTx = "indGuia_111="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            ' CInt turns the two-character ambiente text into a plain number, so "01" is written
            ' as 1.
            vCmpTx = "tpAmb_6=" & CInt(vTpAmb)
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "procEmi_7=1"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "verProc_8=" & CInt(vVerProc)
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpInsc_10=" & CInt(vTpInsc)
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrInsc_11=" & vNrInsc
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "cpfTrab_13=" & vCpfTrab
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "matricula_15=" & vMatricula
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            ' The termination reason is left-padded to two digits, so "2" is written as "02".
            vCmpTx = "mtvDeslig_17=" & vMotDeslig.ToString.Trim.PadLeft(2, "0")
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtDeslig_18=" & vDataDeslig
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtAvPrv_112="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "indPagtoAPI_19=" & vIndPagtoAvPrv
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtProjFimAPI_20=" & vDtProjFimAvPrv
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "pensAlim_21=" & vPensAlim
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            ' The percentage is written only when the pension flag is 1. Otherwise the key is
            ' written empty.
            If vPensAlim = 1 Then
                vCmpTx = "percAliment_22=" & vPercAliment
                FileSystem.PrintLine(1, TAB(0), vCmpTx)
            Else
                vCmpTx = "percAliment_22="
                FileSystem.PrintLine(1, TAB(0), vCmpTx)
            End If
            vCmpTx = "vrAlim_23="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrProcTrab_25="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpInsc_113="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrInsc_114="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "cpfSubstituto_98="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtNascto_99="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "novoCPF_110="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "indMV_87="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrProcJud_108="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtFimQuar_94="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' These sub-records are written with every field empty, except DMDEV, which carries
            ' the ideDmDev built by the employee query.
            vCmpTx = "INCLUIRINFOINTERM_150"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dia_115="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARINFOINTERM_150"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "INCLUIROBSERVACOES_151"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "observacao_107="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVAROBSERVACOES_151"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "INCLUIRDMDEV_152"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "ideDmDev_32=" & vIdeDmDev
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARDMDEV_152"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' The first establishment block uses the formatted-free CNPJ from DesFormatar
            ' (vNrInsc2), not the possibly shortened nrInsc_11 value.
            vCmpTx = "INCLUIRIDEESTABLOT_153"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "codLotacao_37=" & vCodLotacao
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpInsc_116=" & vTpInsc
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrInsc_117=" & vNrInsc2
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "grauExp_56=" & vGrauExp
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "indSimples_58="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "SALVARIDEESTABLOT_153"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "INCLUIRDETVERBAS_154"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' Detail rows with Tipo 'D' and a positive value go in block 154. The query at the
            ' next block takes every other positive row, including those with NULL Tipo, because
            ' IfNull maps NULL to ''.
            strSql = "Select id_evento As codRubr, id_evento As ideTabRubr, valor As vrRubr "
            strSql += "From " & classPrincipal.mySqlDataBase & ".`rescisao_det` "
            strSql += "Where id_colaborador = " & vIdColaborador & " "
            strSql += "And Ifnull(valor, 0) > 0 "
            strSql += "And IfNull(Tipo,'') = 'D' "

            If Modulos.classMySQL.Consultar(strSql, rst) = True Then
                Do Until rst.EOF = True
                    ' Rubric codes are cut to their first 30 characters. ideTabRubr is written as
                    ' the constant 1 even though the query also selects it.
                    vCmpTx = "codRubr_39=" & Mid(rst.Fields("codRubr").Value.ToString.Trim, 1, 30)
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "ideTabRubr_40=1"
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "qtdRubr_41="
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "fatorRubr_42="
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    ' Dots are removed and commas turned into dots, so "1.234,56" becomes
                    ' "1234.56". The result depends on the text that ToString produces for the
                    ' stored value.
                    vCmpTx = "vrRubr_44=" & Replace(Replace(rst.Fields("vrRubr").Value.ToString.Trim, ".", ""), ",", ".")
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    ' Block 154 rubrics carry indApurIR 1, while the matching field in block 158
                    ' is left empty.
                    vCmpTx = "indApurIR_118=1"
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    rst.MoveNext()
                Loop
            End If

            If Not rst Is Nothing Then rst.Close()

            vCmpTx = "SALVARDETVERBAS_154"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRIDEADC_155"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "dtAcConv_61="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "tpAcConv_62=G"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "dsc_64=."
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARIDEADC_155"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRIDEPERIODO_156"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            ' perRef is the first seven characters of the yyyy-MM-dd termination date, which is
            ' its year and month.
            vCmpTx = "perRef_66=" & Microsoft.VisualBasic.Left(vDataDeslig, 7)
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARIDEPERIODO_156"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' This establishment block writes tpInsc as the literal 1 and repeats the CNPJ and
            ' lotação used in block 153.
            vCmpTx = "INCLUIRIDEESTABLOT_157"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpInsc_119=1"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrInsc_120=" & vNrInsc2
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "codLotacao_121=" & vCodLotacao
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARIDEESTABLOT_157"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRDETVERBAS_158"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' This selects the complement of the Tipo 'D' query above, so each positive detail row
            ' appears in exactly one of the two blocks.
            strSql = "Select id_evento As codRubr, id_evento As ideTabRubr, valor As vrRubr "
            strSql += "From " & classPrincipal.mySqlDataBase & ".`rescisao_det` "
            strSql += "Where id_colaborador = " & vIdColaborador & " "
            strSql += "And Ifnull(valor, 0) > 0 "
            strSql += "And IfNull(Tipo,'') <> 'D' "

            If Modulos.classMySQL.Consultar(strSql, rst) = True Then
                Do Until rst.EOF = True
                    vCmpTx = "codRubr_124=" & Mid(rst.Fields("codRubr").Value.ToString.Trim, 1, 30)
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "ideTabRubr_125=1"
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "qtdRubr_126="
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "fatorRubr_127="
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "vrRubr_128=" & Replace(Replace(rst.Fields("vrRubr").Value.ToString.Trim, ".", ""), ",", ".")
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    vCmpTx = "indApurIR_129="
                    FileSystem.PrintLine(1, TAB(0), vCmpTx)

                    rst.MoveNext()
                Loop
            End If

            If Not rst Is Nothing Then rst.Close()

            vCmpTx = "SALVARDETVERBAS_158"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' After the filled block 158, a second block 158 is written with every field empty.
            vCmpTx = "INCLUIRDETVERBAS_158"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "codRubr_124="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "ideTabRubr_125="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "qtdRubr_126="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "fatorRubr_127="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "vrRubr_128="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "indApurIR_129="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARDETVERBAS_158"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRPROCJUDTRAB_159"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpTrib_83="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrProcJud_130="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "codSusp_85="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARPROCJUDTRAB_159"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRREMUNOUTREMPR_160"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "tpInsc_131="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrInsc_132="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "codCateg_91="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "vlrRemunOE_92="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARREMUNOUTREMPR_160"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            vCmpTx = "INCLUIRCONSIGFGTS_161"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "insConsig_104="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "nrContr_105="
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            vCmpTx = "SALVARCONSIGFGTS_161"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)

            ' SALVARS2299 closes the top-level record opened by INCLUIRS2299. The file must be
            ' closed before the component reads it.
            vCmpTx = "SALVARS2299"
            FileSystem.PrintLine(1, TAB(0), vCmpTx)
            FileSystem.FileClose(1)

            '------------------------------------------------------------------------
            ' Comando para chamar o evento
            '------------------------------------------------------------------------
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The conversion is expected to write an XML file with the same name and a .XML
            ' extension, which the signing step below opens.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Signing reads the .XML file. The send step then opens the file with the _as.XML
            ' suffix.
            If tecnospeed_assinar_evento(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' The text "500" means a communication error. Any other return is split at the
                ' first "|" into protocol and description, so "ABC|Lote recebido" gives protocol
                ' "ABC" and description "Lote recebido".
                vRetLoteEventos = tecnospeed_enviar_lote_eventos(Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)

                If vRetLoteEventos = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    vcodigo_geracao = "500"
                    vdescricao_geracao = "Erro no serviço"
                    vcodigo_retorno = ""
                    vprotocolo_envio = ""
                Else
                    vcodigo_geracao = "201"
                    vdescricao_geracao = Trim(Mid(vRetLoteEventos, InStr(vRetLoteEventos, "|") + 1, Len(vRetLoteEventos)))
                    vcodigo_retorno = ""
                    ' With no "|" in the return, InStr gives 0 and Mid gets a length of -1. That
                    ' raises an error, which the Catch below turns into the same values as a
                    ' communication error.
                    vprotocolo_envio = Trim(Mid(vRetLoteEventos, 1, InStr(vRetLoteEventos, "|") - 1))
                End If
            Catch ex As Exception
                vcodigo_geracao = "500"
                vdescricao_geracao = "Erro no serviço"
                vcodigo_retorno = ""
                vprotocolo_envio = ""
            End Try
            '-------------------------------------------------------------------------------
            ' Se tiver o protocolo, atualizar o status
            '-------------------------------------------------------------------------------
            If vprotocolo_envio <> String.Empty Then
                ' The status query's return replaces the send return. An empty status return is
                ' treated as a failed generation further down.
                vRetLoteEventos = tecnospeed_consultar_lote_eventos(vprotocolo_envio, "2299", 0)
            End If

            '----------------------------------------------------------------------------
            ' Gravar tabela arquivo_esocial_s_2299
            '----------------------------------------------------------------------------
            vDiretorioGeracao = Diretorio & "\S2299\" & Format(vData, "ddMMyyyy") & "\" & vIdEvento & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The row is inserted whether sending succeeded or failed. The column matricula
            ' receives the employee id, and the protocol is stored in id_lote while
            ' protocolo_envio is left NULL.
            strSql = "Insert Into arquivo_esocial_s_2299 ("
            strSql += "matricula, "
            strSql += "data_desligamento, "
            strSql += "usuario, "
            strSql += "data_geracao, "
            strSql += "diretorio_geracao, "
            strSql += "nome_arquivo, "
            strSql += "codigo_geracao, "
            strSql += "descricao_geracao, "
            strSql += "codigo_retorno, "
            strSql += "descricao_retorno, "
            strSql += "data_envio, "
            strSql += "data_retorno, "
            strSql += "protocolo_envio, "
            strSql += "id_lote "
            strSql += ") Values ( "
            strSql += "'" & vIdColaborador & "', "
            ' CDate reads the yyyy-MM-dd text built earlier, which is then formatted back to the
            ' same pattern for MySQL.
            strSql += "'" & Format(CDate(vDataDeslig), "yyyy-MM-dd") & "', "
            ' Backslashes are doubled and single quotes are doubled so the text fits inside a
            ' MySQL single-quoted literal. The same escaping is applied to the description and the
            ' protocol.
            strSql += "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            strSql += "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            strSql += "'" & EscaparSql(vDiretorioGeracao) & "', "
            strSql += "'" & NomeArquivo & "', "
            strSql += "'" & vcodigo_geracao & "', "
            strSql += "'" & Replace(Replace(vdescricao_geracao, "\", "\\"), "'", "''") & "', "
            ' codigo_retorno and descricao_retorno are stored as NULL, and data_envio is set to
            ' the current time.
            strSql += "NULL, "
            strSql += "NULL, "
            strSql += "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            strSql += "NULL, "
            strSql += "NULL, "
            strSql += "'" & Replace(Replace(vprotocolo_envio, "\", "\\"), "'", "''") & "' "
            strSql += ") "

            ' On failure the cursor is reset to the default and the method returns without
            ' updating eventosEsocial.
            If classMySQL.Executar(strSql, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If
            '----------------------------------------------------------------------------
            ' Atualizar eventos consolidados
            '----------------------------------------------------------------------------
            strSql = "Update eventosEsocial " +
                     "SET id_arquivo_esocial = '" & vIdEvento & "', " +
                     "evento_arquivo_esocial = '2299' " +
                     "WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            ' The eventosEsocial row whose pkey matches is linked to this event id and marked with
            ' event type 2299. This update runs even when sending failed.
            If classMySQL.Executar(strSql, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The result is reported only after both database writes. A 500 code or an empty
            ' status return counts as a failed generation.
            If vcodigo_geracao = "500" Or vRetLoteEventos = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                If vcodigo_geracao <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
            Return True

        Catch ex As Exception
            ' Any unexpected error, including errors from file writes or conversions, ends up
            ' here. File number 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            ' The message box shows only the exception text, and the method returns False without
            ' any database record for this attempt.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
