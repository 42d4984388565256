Imports System.IO
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' S-1030 Tabela de Cargos: the cbo row vIdCargo (codCargo = cbo.id, as S-2200/S-2206 write it).
    ''' </summary>
    Public Function GerarS1030(ByVal vTipoMovimento As Integer, ByVal vIdCargo As Integer, Optional ByVal vPkey As String = "") As Boolean
        ' The cargo row is read first, and the method stops before PrepararTX2 when the row is
        ' incomplete, so a missing cargo creates no folder and no file. Any later exception is
        ' shown in a message box and returns False.
        Try
            Dim rs As New ADODB.Recordset
            Dim vCbo As String = String.Empty, vDescricao As String = String.Empty, vIniValid As String = String.Empty
            ' The id is bound as @p0. AndAlso tests EOF only after the query succeeds. With no
            ' matching row the three values stay empty, and the check below stops the method.
            If classMySQL.ConsultarParametros("Select * From cbo Where id = @p0", rs, vIdCargo) AndAlso Not rs.EOF Then
                vCbo = rs.Fields("cbo").Value.ToString.Trim
                ' Keeps at most the first 100 characters of the trimmed description. The table
                ' records the same shortened text.
                vDescricao = Mid(rs.Fields("descricao").Value.ToString.Trim, 1, 100)
                vIniValid = rs.Fields("iniValid").Value.ToString.Trim
            End If
            ' A missing CBO or a missing description ends the method here. An empty iniValid is
            ' filled in below instead.
            If vCbo = String.Empty Or vDescricao = String.Empty Then
                MsgBox("Cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' An empty start of validity falls back to the current year and month in yyyy-MM form.
            If vIniValid = String.Empty Then vIniValid = Format(Today, "yyyy-MM")

            Dim vInscricao As String = String.Empty, vAmbiente As String = String.Empty, vVersao As String = String.Empty
            Dim vIdArquivo As Long = 0
            ' PrepararTX2 fills the four ByRef values and sets the form's NomeArquivo, which
            ' TransmitirTX2 uses to name the file, so it must run first. An empty folder means it
            ' has already shown its message.
            Dim vPasta As String = PrepararTX2("1030", vIdArquivo, vInscricao, vAmbiente, vVersao)
            If vPasta = String.Empty Then Return False

            ' Each entry becomes one line of the TX2 file. INCLUIRS1030 and SALVARS1030 open and
            ' close the event, and codCargo carries the cbo id itself.
            Dim linhas As New List(Of String) From {
                "INCLUIRS1030", "tpAmb_4=" & vAmbiente, "procEmi_5=1", "verProc_6=" & vVersao, "tpInsc_8=1", "nrInsc_9=" & vInscricao,
                "codCargo_13=" & vIdCargo, "iniValid_14=" & vIniValid, "nmCargo_16=" & vDescricao, "codCBO_17=" & vCbo, "SALVARS1030"}
            ' Sent as grupo 1. The three column names pair by position with the three trailing
            ' values, so a new column needs its value in the same place.
            Return TransmitirTX2("1030", vIdArquivo, vPasta, linhas, 1, vPkey, "codigo_cargo, descricao_cargo, cbo", vIdCargo, vDescricao, vCbo)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' S-1050 Tabela de Horários/Turnos: the horario row vIdHorario (codHorContrat = horario.id, as S-2200
    ''' writes it): entrada hora1, saída hora4, interval hora2 to hora3.
    ''' </summary>
    Public Function GerarS1050(ByVal vTipoMovimento As Integer, ByVal vIdHorario As Integer, Optional ByVal vPkey As String = "") As Boolean
        Try
            Dim rs As New ADODB.Recordset
            ' Four slots, index 0 to 3, hold hora1 to hora4.
            Dim vHoras(3) As String
            If classMySQL.ConsultarParametros("Select * From horario Where id = @p0", rs, vIdHorario) AndAlso Not rs.EOF Then
                For i As Integer = 0 To 3
                    ' Keeps the first five characters, so 08:00:00 becomes 08:00. A null field
                    ' leaves the slot empty.
                    vHoras(i) = Strings.Left(rs.Fields("hora" & (i + 1)).Value.ToString.Trim, 5)
                Next
            End If
            ' The entry and exit times are required. The two interval times are optional.
            If vHoras(0) = String.Empty Or vHoras(3) = String.Empty Then
                MsgBox("Horário de entrada e saída não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' Converts HH:mm to minutes since midnight from characters 1–2 and 4–5. For example,
            ' 08:30 gives 8 × 60 + 30 = 510. A non-numeric part makes CInt throw into the Catch
            ' below.
            Dim minutos = Function(hora As String) CInt(Strings.Left(hora, 2)) * 60 + CInt(Mid(hora, 4, 2))
            Dim vIntervalo As Integer = 0
            ' The interval counts only when both of its ends exist. For example, 12:00 to 13:00
            ' gives 780 − 720 = 60 minutes.
            If vHoras(1) <> String.Empty And vHoras(2) <> String.Empty Then vIntervalo = minutos(vHoras(2)) - minutos(vHoras(1))
            ' Working time is exit minus entry minus the interval. For example, 08:00 to 17:00
            ' with 60 minutes off gives 1020 − 480 − 60 = 480.
            Dim vDuracao As Integer = minutos(vHoras(3)) - minutos(vHoras(0)) - vIntervalo
            ' Unlike in S-1030, the start of validity is always the current month and is never
            ' read from the row.
            Dim vIniValid As String = Format(Today, "yyyy-MM")

            Dim vInscricao As String = String.Empty, vAmbiente As String = String.Empty, vVersao As String = String.Empty
            Dim vIdArquivo As Long = 0
            Dim vPasta As String = PrepararTX2("1050", vIdArquivo, vInscricao, vAmbiente, vVersao)
            If vPasta = String.Empty Then Return False

            ' Times are written without the colon, so 08:00 becomes 0800. The schedule is always
            ' declared not flexible.
            Dim linhas As New List(Of String) From {
                "INCLUIRS1050", "tpAmb_4=" & vAmbiente, "procEmi_5=1", "verProc_6=" & vVersao, "tpInsc_8=1", "nrInsc_9=" & vInscricao,
                "codHorContrat_13=" & vIdHorario, "iniValid_14=" & vIniValid, "hrEntr_16=" & Replace(vHoras(0), ":", ""),
                "hrSaida_17=" & Replace(vHoras(3), ":", ""), "durJornada_18=" & vDuracao, "perHorFlexivel_19=N"}
            ' The interval group is written only for a positive interval. The table still records
            ' hora2, hora3 and the computed interval in every case.
            If vIntervalo > 0 Then
                linhas.AddRange({"INCLUIRHORARIOINTERVALO_20", "tpInterv_21=1", "durInterv_22=" & vIntervalo, "iniInterv_23=" & Replace(vHoras(1), ":", ""),
                                 "termInterv_24=" & Replace(vHoras(2), ":", ""), "SALVARHORARIOINTERVALO_20"})
            End If
            ' Added after the optional group so that the event is closed last.
            linhas.Add("SALVARS1050")
            ' Nine columns match nine values by position. The literal "N" mirrors
            ' perHorFlexivel_19.
            Return TransmitirTX2("1050", vIdArquivo, vPasta, linhas, 1, vPkey,
                                 "codigo_horario, inicio_validade, hora_entrada, hora_saida, duracao, horario_flexivel, saida_intervalo, retorno_intervalo, duracao_intervalo",
                                 vIdHorario, vIniValid, vHoras(0), vHoras(3), vDuracao, "N", vHoras(1), vHoras(2), vIntervalo)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' S-1200 Remuneração: the rubrics of one employee, from folha_det for the month vperApur (yyyyMM) when
    ''' vindApuracao is 0, or from decimoterceiro_det for its year when 1. vTipoDeEvento 2 rectifies the event
    ''' whose receipt is vRecibo.
    ''' </summary>
    Public Function GerarS1200(ByVal vTipoMovimento As Integer, ByVal vIdColaborador As Integer, ByVal vindApuracao As Integer, ByVal vperApur As String, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' A rectification needs the receipt of the event it replaces, which is written below
            ' as nrRecibo_5.
            If vTipoDeEvento = 2 And vRecibo = String.Empty Then
                MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' The period goes on only if it is numeric after DesFormatar.
            vperApur = DesFormatar(vperApur)
            If Not IsNumeric(vperApur) Then
                MsgBox("Período de apuração em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' A monthly period turns yyyyMM into yyyy-MM. Any other vindApuracao keeps only the
            ' four-digit year.
            Dim vCompetencia As String = IIf(vindApuracao = 0, Mid(vperApur, 1, 4) & "-" & Mid(vperApur, 5, 2), Mid(vperApur, 1, 4))

            Dim rs As New ADODB.Recordset
            Dim vCpf As String = String.Empty
            ' The employee must exist, and the cpf must have exactly 11 characters after
            ' DesFormatar.
            If classMySQL.ConsultarParametros("Select cpf From colaborador Where id = @p0", rs, vIdColaborador) AndAlso Not rs.EOF Then
                vCpf = DesFormatar(rs.Fields("cpf").Value.ToString.Trim)
            End If
            If vCpf.Length <> 11 Then
                MsgBox("Cpf do colaborador não localizado ou em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Dim vItens As New List(Of String)
            If vindApuracao = 0 Then
                ' Month rows match the first six characters of the period, and thirteenth-salary
                ' rows match the first four. Only positive values are read, in id_evento order.
                classMySQL.ConsultarParametros("Select id_evento, quantidade, valor From folha_det Where id_colaborador = @p0 And ano_mes = @p1 And Ifnull(valor, 0) > 0 Order By id_evento", rs, vIdColaborador, Mid(vperApur, 1, 6))
            Else
                classMySQL.ConsultarParametros("Select id_evento, quantidade, valor From decimoterceiro_det Where id_colaborador = @p0 And ano = @p1 And Ifnull(valor, 0) > 0 Order By id_evento", rs, vIdColaborador, Mid(vperApur, 1, 4))
            End If
            Do While Not rs.EOF
                ' Each row becomes one item group. The value is formatted with two decimals and
                ' decimal commas become dots, so 1234.5 is written as 1234.50.
                vItens.AddRange({"INCLUIRITENSREMUN_47", "codRubr_48=" & rs.Fields("id_evento").Value.ToString.Trim, "ideTabRubr_49=1",
                                 "qtdRubr_50=" & Replace(rs.Fields("quantidade").Value.ToString.Trim, ",", "."),
                                 "vrRubr_51=" & Replace(Format(rs.Fields("valor").Value, "0.00"), ",", "."), "SALVARITENSREMUN_47"})
                rs.MoveNext()
            Loop
            ' Without a positive rubric, nothing is prepared or sent.
            If vItens.Count = 0 Then
                MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Dim vInscricao As String = String.Empty, vAmbiente As String = String.Empty, vVersao As String = String.Empty
            Dim vIdArquivo As Long = 0
            Dim vPasta As String = PrepararTX2("1200", vIdArquivo, vInscricao, vAmbiente, vVersao)
            If vPasta = String.Empty Then Return False

            ' indRetif is 2 for a rectification and 1 otherwise.
            Dim linhas As New List(Of String) From {"INCLUIRS1200", "indRetif_4=" & IIf(vTipoDeEvento = 2, 2, 1)}
            If vTipoDeEvento = 2 Then linhas.Add("nrRecibo_5=" & vRecibo)
            ' indApuracao is 1 for monthly pay and 2 otherwise. The items go inside
            ' IDEESTABLOT_43, which sits inside DMDEV_40. ideDmDev joins the employee id with
            ' DesFormatar of the competência, and the category is fixed at 101.
            linhas.AddRange({"indApuracao_6=" & IIf(vindApuracao = 0, 1, 2), "perApur_7=" & vCompetencia, "tpAmb_8=" & vAmbiente, "procEmi_9=1",
                             "verProc_10=" & vVersao, "tpInsc_12=1", "nrInsc_13=" & vInscricao, "cpfTrab_15=" & vCpf,
                             "INCLUIRDMDEV_40", "ideDmDev_41=" & vIdColaborador & DesFormatar(vCompetencia), "codCateg_42=101",
                             "INCLUIRIDEESTABLOT_43", "tpInsc_44=1", "nrInsc_45=" & vInscricao, "codLotacao_46=" & getEmpresa()})
            linhas.AddRange(vItens)
            ' Closes the groups innermost first, in the reverse of the order they were opened.
            linhas.AddRange({"SALVARIDEESTABLOT_43", "SALVARDMDEV_40", "SALVARS1200"})
            ' Sent as grupo 3. The table stores the competência in its formatted form.
            Return TransmitirTX2("1200", vIdArquivo, vPasta, linhas, 3, vPkey, "matricula_colaborador, competencia", vIdColaborador, vCompetencia)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' S-2205 Alteração de Dados Cadastrais: the personal data, address and dependants of one employee as of
    ''' colaborador.dtAlteracao. vTipoDeEvento 2 rectifies the event whose receipt is vRecibo.
    ''' </summary>
    Public Function GerarS2205(ByVal vTipoMovimento As Integer, ByVal vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' As in S-1200, a rectification cannot proceed without the receipt of the event it
            ' replaces.
            If vTipoDeEvento = 2 And vRecibo = String.Empty Then
                MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            Dim rs As New ADODB.Recordset
            ' The left joins keep the employee when the street type or the state is missing. Those
            ' fields then read as empty text through ToString.
            Dim sql As String = "Select c.*, tl.sigla As tpLograd, e.sigla As uf From colaborador c " &
                "Left Join tipoLogradouro tl ON (c.codTipoLogradouro = tl.id) Left Join estado e ON (c.id_estado = e.codigo_estado) Where c.id = @p0"
            If Not classMySQL.ConsultarParametros(sql, rs, vIdColaborador) OrElse rs.EOF Then
                MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            Dim vCpf As String = DesFormatar(rs.Fields("cpf").Value.ToString.Trim)
            If vCpf.Length <> 11 Then
                MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' The alteration date is required, because it becomes dtAlteracao_15 and is also
            ' stored with the record.
            If IsDBNull(rs.Fields("dtAlteracao").Value) Then
                MsgBox("Data de alteração não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            Dim vDataAlteracao As String = Format(CDate(rs.Fields("dtAlteracao").Value), "yyyy-MM-dd")
            ' Reads a trimmed field from the row rs currently holds. Because rs is reused for the
            ' dependants query below, the same helper reads dependant fields there.
            Dim texto = Function(campo As String) rs.Fields(campo).Value.ToString.Trim

            Dim vInscricao As String = String.Empty, vAmbiente As String = String.Empty, vVersao As String = String.Empty
            Dim vIdArquivo As Long = 0
            Dim vPasta As String = PrepararTX2("2205", vIdArquivo, vInscricao, vAmbiente, vVersao)
            If vPasta = String.Empty Then Return False

            Dim linhas As New List(Of String) From {"INCLUIRS2205", "indRetif_4=" & IIf(vTipoDeEvento = 2, 2, 1)}
            If vTipoDeEvento = 2 Then linhas.Add("nrRecibo_5=" & vRecibo)
            ' Text fields are cut to their lengths: name 70, street 100, number 10, complement 30
            ' and district 90. grauInstr is padded to two digits, so 7 becomes 07.
            linhas.AddRange({"tpAmb_6=" & vAmbiente, "procEmi_7=1", "verProc_8=" & vVersao, "tpInsc_10=1", "nrInsc_11=" & vInscricao,
                             "cpfTrab_13=" & vCpf, "dtAlteracao_15=" & vDataAlteracao, "nmTrab_16=" & Mid(texto("nome"), 1, 70),
                             "sexo_17=" & texto("sexo"), "racaCor_18=" & texto("id_raca"), "estCiv_19=" & texto("estado_civil"),
                             "grauInstr_20=" & texto("id_grau_instrucao").PadLeft(2, "0"), "paisNac_21=" & texto("id_nacionalidade"),
                             "tpLograd_30=" & texto("tpLograd"), "dscLograd_31=" & Mid(texto("logradouro"), 1, 100), "nrLograd_32=" & Mid(texto("numero"), 1, 10),
                             "complemento_33=" & Mid(texto("complemento"), 1, 30), "bairro_34=" & Mid(texto("bairro"), 1, 90),
                             "cep_35=" & DesFormatar(texto("cep")), "codMunic_36=" & DesFormatar(texto("id_municipio")), "uf_37=" & texto("uf")})

            ' incTrab is S when deficiente is non-zero, and N when it is zero or null.
            sql = "Select tpDep, nome, data_nascimento, cpf, depIRRF, depSF, Case When Ifnull(deficiente,0) = 0 Then 'N' Else 'S' End As incTrab " &
                  "From colaborador_filho Where id_colaborador = @p0 Order By id"
            ' If this query fails or finds no rows, the event is sent without dependant groups.
            If classMySQL.ConsultarParametros(sql, rs, vIdColaborador) Then
                Do While Not rs.EOF
                    ' tpDep is padded to two digits. A dependant without a birth date makes CDate
                    ' throw, which ends the method through the Catch.
                    linhas.AddRange({"INCLUIRDEPENDENTE_60", "tpDep_61=" & texto("tpDep").PadLeft(2, "0"), "nmDep_62=" & texto("nome"),
                                     "dtNascto_63=" & Format(CDate(rs.Fields("data_nascimento").Value), "yyyy-MM-dd"), "cpfDep_64=" & DesFormatar(texto("cpf")),
                                     "depIRRF_65=" & texto("depIRRF"), "depSF_66=" & texto("depSF"), "incTrab_67=" & texto("incTrab"), "SALVARDEPENDENTE_60"})
                    rs.MoveNext()
                Loop
            End If
            linhas.Add("SALVARS2205")
            ' Sent as grupo 2. The table keys the record by employee id and alteration date.
            Return TransmitirTX2("2205", vIdArquivo, vPasta, linhas, 2, vPkey, "matricula, data_alteracao", vIdColaborador, vDataAlteracao)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' What the generators above share before their TX2, as the generators beside them do it: the employer's
    ''' nrInsc (the CNPJ root for the natures of the list), tpAmb and verProc from configuracoes_esocial, the
    ''' next id of arquivo_esocial_s_&lt;vEvento&gt;, NomeArquivo S&lt;evento&gt;_yyyyMMddHHmmss.TX2 and its folder
    ''' Diretorio\S&lt;evento&gt;\ddMMyyyy\&lt;id&gt;\Envio\, which it returns; "" after its message when one is missing.
    ''' </summary>
    Private Function PrepararTX2(ByVal vEvento As String, ByRef vIdArquivo As Long, ByRef vInscricao As String, ByRef vAmbiente As String, ByRef vVersao As String) As String
        Dim rs As New ADODB.Recordset
        ' Only the first empresa row, ordered by id, is read.
        If classMySQL.Consultar("Select * From empresa Order By id", rs, True, True) AndAlso Not rs.EOF Then
            vInscricao = rs.Fields("cnpj").Value.ToString.Trim
            ' Hyphens are removed from nat_juridica before the lookup, so 101-5 is searched as
            ' 1015. On a match, only the first eight characters of the cnpj are kept.
            If InStr("1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341", Replace(rs.Fields("nat_juridica").Value.ToString, "-", "")) > 0 Then vInscricao = Mid(vInscricao, 1, 8)
        End If
        ' Reached when there is no empresa row as well as when the cnpj is empty.
        If vInscricao = String.Empty Then
            MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return String.Empty
        End If
        ' Reuses rs and reads only the first configuration row.
        If Not classMySQL.Consultar("Select * From configuracoes_esocial", rs, True, True) OrElse rs.EOF Then
            MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return String.Empty
        End If
        ' The first two characters of ambiente must convert to an integer. For example, 01 gives
        ' 1, which is stored as the string "1".
        vAmbiente = CInt(Strings.Left(rs.Fields("ambiente").Value.ToString.Trim, 2))
        ' An empty prefixo gives version 1. Otherwise Val reads its leading number and CInt rounds
        ' it, so 2.4 gives 2.
        vVersao = IIf(rs.Fields("prefixo").Value.ToString.Trim = String.Empty, "1", CInt(Val(rs.Fields("prefixo").Value.ToString)))
        ' A returned id of 0 counts as failure. The id also names one folder level below.
        vIdArquivo = VerificarUltimoArquivoEnviado(vEvento)
        If vIdArquivo = 0 Then
            MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return String.Empty
        End If
        ' NomeArquivo, NomeArquivoRetorno and DiretorioCompleto are form fields, so the latest
        ' PrepararTX2 call decides the names TransmitirTX2 uses. The stamp goes to the second.
        NomeArquivo = "S" & vEvento & "_" & Format(Now, "yyyyMMddHHmmss")
        NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
        NomeArquivo = NomeArquivo & ".TX2"
        DiretorioCompleto = Diretorio & "\S" & vEvento & "\" & Format(Now, "ddMMyyyy") & "\" & vIdArquivo & "\Envio\"
        ' Creates every missing level of the path, and does nothing when the path already exists.
        Directory.CreateDirectory(DiretorioCompleto)
        Return DiretorioCompleto
    End Function

    ''' <summary>
    ''' What the generators above share after their data, in the order of the generators beside them: writes
    ''' the TX2, configures the component, converts, signs, sends the lot (grupo) and queries it; records the
    ''' attempt in arquivo_esocial_s_&lt;vEvento&gt; (the table's own colunas with their valores, then the common
    ''' ones), links the eventosEsocial row of vPkey and tells the user. True when the lot was accepted.
    ''' </summary>
    Private Function TransmitirTX2(ByVal vEvento As String, ByVal vIdArquivo As Long, ByVal vPasta As String, ByVal linhas As List(Of String), ByVal vGrupo As Integer, ByVal vPkey As String, ByVal colunas As String, ByVal ParamArray valores() As Object) As Boolean
        ' Writes one list entry per line and replaces any file with the same name.
        File.WriteAllLines(vPasta & NomeArquivo, linhas)
        ' Each following step works on a name derived from NomeArquivo. The TX2 is converted, the
        ' .XML file with the same base name is signed, and the _as.XML file is sent.
        If Not tecnospeed_configuracao_componente() Then
            MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If
        If Not tecnospeed_gerar_xml_por_tx2(vPasta & NomeArquivo) Then
            MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If
        If Not tecnospeed_assinar_evento(vPasta & Replace(NomeArquivo, ".TX2", ".XML")) Then
            MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If

        ' These defaults stay in place when the send reply has no pipe, so a failed send is still
        ' recorded with code 500.
        Dim vCodigo As String = "500", vDescricao As String = "Erro no serviço", vIdLote As String = String.Empty
        Dim vRetorno As String = tecnospeed_enviar_lote_eventos(vPasta & Replace(NomeArquivo, ".TX2", "_as.XML"), vGrupo)
        ' The reply is split at its first pipe. The text before it is the lote id and the text
        ' after it is the description, so "X|Y" gives id X, description Y and code 201.
        If InStr(vRetorno, "|") > 0 Then
            vCodigo = "201"
            vDescricao = Trim(Mid(vRetorno, InStr(vRetorno, "|") + 1))
            vIdLote = Trim(Strings.Left(vRetorno, InStr(vRetorno, "|") - 1))
            ' Origin 0 stops the query from reconfiguring the component or writing the lote row.
            ' Its answer replaces vRetorno, which is later checked only for being empty.
            vRetorno = tecnospeed_consultar_lote_eventos(vIdLote, vEvento, 0)
        Else
            MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        ' The event's own values come first and the eight common values follow, in the same order
        ' as the column list below. One @p marker is made per value, so S-1030 gets 3 + 8 = 11
        ' markers, @p0 to @p10.
        Dim todos As New List(Of Object)(valores)
        todos.AddRange({classPrincipal.usuario.login, Now, vPasta & Replace(NomeArquivo, ".TX2", "_as.XML"), NomeArquivo, vCodigo, vDescricao, Now, vIdLote})
        Dim marcadores As New List(Of String)
        For i As Integer = 0 To todos.Count - 1
            marcadores.Add("@p" & i)
        Next
        ' Only the values are parameters. vEvento and colunas are joined into the SQL text, and
        ' each caller passes them as fixed literals.
        Dim sql As String = "Insert Into arquivo_esocial_s_" & vEvento & " (" & colunas & ", usuario, data_geracao, diretorio_geracao, nome_arquivo, codigo_geracao, descricao_geracao, data_envio, id_lote) " &
                            "Values (" & String.Join(", ", marcadores) & ")"
        If Not classMySQL.ExecutarParametros(sql, todos.ToArray()) Then
            MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If
        ' Links the eventosEsocial row vPkey to this file's id and event number.
        If Not classMySQL.ExecutarParametros("Update eventosEsocial SET id_arquivo_esocial = @p0, evento_arquivo_esocial = @p1 WHERE pkey = @p2", vIdArquivo, vEvento, vPkey) Then
            MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If

        ' The attempt is saved before this check, so a failed send still leaves its row with code
        ' 500.
        If vCodigo = "500" Or vRetorno = String.Empty Then
            MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If
        MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
        Return True
    End Function

End Class
