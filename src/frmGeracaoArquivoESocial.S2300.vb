Imports System.IO
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports ADODB
Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

    ''' <summary>
    ''' vTipoDeEvento 2 means a rectification, which needs vRecibo and writes indRetif_4=2 plus
    ''' nrRecibo_5; any other value writes indRetif_4=1. vPkey selects the eventosEsocial row
    ''' updated near the end. Every failure shows a message box and returns False. True is returned
    ''' only from the final success branch.
    ''' </summary>
    Public Function GerarS2300(ByVal vIdColaborador As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' The file stem is the current date and time to the second, each part zero-padded, so
            ' month 3 and day 7 become "03" and "07", and 9:05:03 becomes "090503". Two runs in
            ' the same second produce the same name.
            NomeArquivo = "S2300_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' The return-file name is taken from the stem before the extension is appended on the
            ' next line, so these two lines must keep this order.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            ' Later steps derive ".XML" and "_as.XML" by replacing the exact text ".TX2" in
            ' NomeArquivo, so this extension and its case must not change on its own.
            NomeArquivo &= ".TX2"

            Dim vIdLote As String = String.Empty
            ' Written as tpInsc_10 through CInt, so the value must stay numeric text.
            Dim vTipoInscricao As String = "1"
            Dim vCnpjEmpresa As String = String.Empty
            Dim vLoteCnpj As String = String.Empty
            Dim vCodTipoEvento As String = "1"
            Dim vCodigoServico As String = "1"
            ' This is overwritten by the configured prefix when the configuration row is read at
            ' 347. Whatever value remains must convert with CInt at 356 and again at 379.
            Dim vNomeSistema As String = Application.ProductVersion
            Dim vSQL As String = String.Empty
            Dim rst As New Recordset
            ' A comma-separated list of legal-nature codes that is searched with InStr at 91. A
            ' code found anywhere in this text selects the 8-character CNPJ root.
            Dim vOperacao As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vTipoInscricaoEmpresa As String = String.Empty
            Dim vVersaoProcessamento As String = "1"
            Dim vCpfTrabalhador As String = String.Empty
            Dim vNomeTrabalhador As String = String.Empty
            Dim vMatriculaTrabalhador As String = String.Empty
            Dim vSexoTrabalhador As String = String.Empty
            Dim vRacaTrabalhador As String = String.Empty
            Dim vEstadoCivil As String = String.Empty
            Dim vGrauDeInstrucao As String = String.Empty
            Dim vDataDeNascimento As String = String.Empty
            Dim vPaisDeNascimento As String = String.Empty
            Dim vNacionalidadeCodigo As String = String.Empty
            Dim vLogradouroTrabalhador As String = String.Empty
            Dim vNumeroTrabalhador As String = String.Empty
            Dim vComplementoTrabalhador As String = String.Empty
            Dim vBairroTrabalhador As String = String.Empty
            Dim vCepTrabalhador As String = String.Empty
            Dim vCodigoMunicipio As String = String.Empty
            Dim vUfTrabalhador As String = String.Empty
            Dim vDeficienteFisico As String = String.Empty
            Dim vDeficienteVisual As String = String.Empty
            Dim vDeficienteAuditivo As String = String.Empty
            Dim vDeficienteMental As String = String.Empty
            Dim vDeficienteIntelectual As String = String.Empty
            ' Fixed value, written unchanged as reabReadap_87.
            Dim vReabilitadoReadaptado As String = "N"
            Dim vTemDependente As Integer = 0
            Dim vInfoCota As String = "N"
            ' Fixed category code. Because it is not one of the codes tested at 425,
            ' natAtividade_106 is always written empty.
            Dim vCodigoCategoria As String = "723"
            Dim vDataInicio As String = String.Empty
            Dim vNaturezaAtividade As String = "1"
            Dim vNomeCargo As String = String.Empty
            Dim vCboCargo As String = String.Empty
            Dim vNis As String = String.Empty
            Dim vNomeMae As String = String.Empty
            Dim vNomePai As String = String.Empty
            Dim vTipoLogradouro As String = String.Empty
            Dim vCodigoCargo As String = String.Empty
            ' Filled by VerificarUltimoArquivoEnviado(2300). A result of 0 aborts before any
            ' folder or file is created.
            Dim vProximoArquivoId As Long = 0
            Dim vCodigoRetorno As String = String.Empty
            Dim vDescricaoRetorno As String = String.Empty
            Dim vRetornoArquivo As String = String.Empty
            Dim vDiretorio As String = String.Empty
            Dim vCodigoVersao As String = String.Empty
            Dim vIdArquivoRetorno As String = String.Empty
            Dim vXmlAssinado As String = String.Empty
            Dim vDescricao As String = String.Empty
            Dim vAmbiente As String = String.Empty
            Dim vRetornoProtocolo As String = String.Empty
            Dim vRemuneracao As String = String.Empty

            ' The receipt check runs before any database access, so a rectification without a
            ' receipt fails immediately.
            If vTipoDeEvento = 2 Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            ' Only the first row of Empresa is read. If no row exists or the query fails,
            ' vCnpjEmpresa stays empty and the check at 104 stops the run.
            vSQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(vSQL, rst, True, True) Then
                If Not rst.EOF Then
                    ' The legal-nature code has its dashes removed before the lookup. When it is
                    ' found anywhere in vOperacao, only the first 8 characters of the CNPJ are
                    ' used; otherwise the whole trimmed CNPJ is kept.
                    vTipoInscricaoEmpresa = Replace(rst.Fields("nat_juridica").Value, "-", "")

                    If InStr(vOperacao, vTipoInscricaoEmpresa) > 0 Then
                        ' Worked example: a legal-nature value "101-5" becomes "1015", which
                        ' appears in vOperacao. A trimmed CNPJ "12345678000190" is then cut to
                        ' "12345678".
                        vCnpjEmpresa = Mid(rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCnpjEmpresa = rst.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' The same Recordset is reused for every query, so it is closed after each one before
            ' Consultar fills it again.
            If Not rst Is Nothing Then
                rst.Close()
            End If

            'Conferindo os dados obrigatórios
            If vCnpjEmpresa = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' This query only tests whether a row exists. IfNull turns a NULL category into 0, so
            ' only collaborators whose id_categoria is exactly 1 are rejected.
            vSQL = "Select * "
            vSQL &= "From " & mySqlDataBase & ".`colaborador` c "
            vSQL &= "Where c.id = " & vIdColaborador & " "
            vSQL &= "And IfNull(id_categoria,0) = 1 "
            If Consultar(vSQL, rst, True, True) Then
                If Not rst.EOF Then
                    MsgBox("Colaborador tem vínculo empregatício. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If
            If Not rst Is Nothing Then
                rst.Close()
            End If

            ' The inner joins to estado, deficiencia and cbo need matching rows. A collaborator
            ' missing any of them returns no row, all fields stay empty, and the first check at
            ' 224 reports a missing CPF. Both country fields come from the same id_nacionalidade
            ' column. The disability flags are computed in SQL as 'S' or 'N' by comparing an
            ' uppercased description with each type name.
            vSQL = "Select c.id, c.cpf As cpfTrab, c.nome As nmTrab, c.sexo, c.id_raca As racaCor, c.estado_civil As estCiv, "
            vSQL &= "c.id_grau_instrucao As grauInstr, c.data_nascimento As dtNascto, c.id_nacionalidade As paisNascto, "
            vSQL &= "c.id_nacionalidade As paisNac, c.logradouro As dscLograd, c.numero As nrLograd, c.complemento, "
            vSQL &= "c.bairro, c.cep, c.id_municipio As codMunic, e.sigla As uf, c.salario_base, "
            vSQL &= "Case When IfNull(Upper(e.descricao),'') = 'FÍSICA' Then 'S' Else 'N' End As defFisica, "
            vSQL &= "Case When IfNull(Upper(e.descricao),'') = 'VISUAL' Then 'S' Else 'N' End As defVisual, "
            vSQL &= "Case When IfNull(Upper(e.descricao),'') = 'AUDITIVA' Then 'S' Else 'N' End As defAuditiva, "
            vSQL &= "Case When IfNull(Upper(e.descricao),'') = 'MENTAL' Then 'S' Else 'N' End As defMental, "
            vSQL &= "Case When IfNull(Upper(e.descricao),'') = 'INTELECTUAL' Then 'S' Else 'N' End As defIntelectual, "
            vSQL &= "cf.id As id_dependente, c.data_admissao As dtInicio, c.descricao_cbo As nmCargo, cbo.cbo As CBOCargo, "
            vSQL &= "c.pis_pasep As nisTrab, c.nome_mae As nmMae, c.nome_pai As nmPai, tl.sigla As tpLograd, c.id_cbo As codCargo "
            vSQL &= "From " & mySqlDataBase & ".`colaborador` c "
            vSQL &= "Inner Join " & mySqlDataBase & ".`estado` e On c.id_estado = e.codigo_estado "
            vSQL &= "Inner Join " & mySqlDataBase & ".`deficiencia` d On c.id_deficiencia = d.id "
            vSQL &= "Inner Join " & mySqlDataBase & ".`cbo` cbo On c.id_cbo = cbo.id "
            ' The left join gives one row per child, but only the first row is read. id_dependente
            ' is used only as a flag that at least one child exists.
            vSQL &= "Left Join " & mySqlDataBase & ".`colaborador_filho` cf On c.id = cf.id_colaborador "
            vSQL &= "Left Join " & mySqlDataBase & ".`tipoLogradouro` tl ON c.codTipoLogradouro = tl.id "
            vSQL &= "Where c.id = " & vIdColaborador & " "
            If Consultar(vSQL, rst, True, True) Then
                If Not rst.EOF Then
                    ' DesFormatar runs before the length test, so a formatted CPF is accepted when
                    ' it reduces to exactly 11 characters.
                    vCpfTrabalhador = DesFormatar(rst.Fields("cpfTrab").Value.ToString.Trim)
                    If vCpfTrabalhador.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rst.Close()
                        Return False
                    End If
                    ' The name is cut to 70 characters. The registration number written as
                    ' matricula_173 is the collaborator id itself.
                    vNomeTrabalhador = Mid(rst.Fields("nmTrab").Value.ToString.Trim, 1, 70)
                    vMatriculaTrabalhador = Mid(rst.Fields("id").Value.ToString.Trim, 1, 70)
                    vSexoTrabalhador = rst.Fields("sexo").Value.ToString.Trim
                    vRacaTrabalhador = rst.Fields("racaCor").Value.ToString.Trim

                    vEstadoCivil = rst.Fields("estCiv").Value.ToString.Trim
                    If vEstadoCivil <> String.Empty Then
                        ' The stored text is uppercased and passed through RetirarAcentuacao, then
                        ' compared with unaccented constants. The five statuses map to codes 1 to
                        ' 5, stored back into the string variable as "1" to "5". Text that matches
                        ' none of them is kept as it is and written unchanged.
                        If RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "SOLTEIRO(A)" Or RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "SOLTEIRO" Then
                            vEstadoCivil = 1
                        ElseIf RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "CASADO(A)" Or RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "CASADO" Then
                            vEstadoCivil = 2
                        ElseIf RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "DIVORCIADO(A)" Or RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "DIVORCIADO" Then
                            vEstadoCivil = 3
                        ElseIf RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "SEPARADO(A)" Or RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "SEPARADO" Then
                            vEstadoCivil = 4
                        ElseIf RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "VIUVO(A)" Or RetirarAcentuacao(vEstadoCivil.Trim.ToUpper) = "VIUVO" Then
                            vEstadoCivil = 5
                        End If
                    End If

                    ' Padded to two digits, so 7 becomes "07". An empty value becomes "00", so the
                    ' emptiness check at 244 only fires when no collaborator row was read.
                    vGrauDeInstrucao = rst.Fields("grauInstr").Value.ToString.Trim.PadLeft(2, "0")

                    ' Assumes the date text starts in dd/MM/yyyy form. Characters 7-10, 4-5 and
                    ' 1-2 are rearranged into yyyy-MM-dd, which CDate parses again at 389.
                    vDataDeNascimento = Mid(rst.Fields("dtNascto").Value.ToString.Trim, 1, 10)
                    If vDataDeNascimento <> String.Empty Then vDataDeNascimento = Mid(vDataDeNascimento, 7, 4) & "-" & Mid(vDataDeNascimento, 4, 2) & "-" & Mid(vDataDeNascimento, 1, 2)

                    vPaisDeNascimento = rst.Fields("paisNascto").Value.ToString.Trim
                    vNacionalidadeCodigo = rst.Fields("paisNac").Value.ToString.Trim

                    ' The street, complement and district are cut to 100, 30 and 90 characters.
                    ' The street number is not shortened.
                    vLogradouroTrabalhador = Mid(rst.Fields("dscLograd").Value.ToString.Trim, 1, 100)
                    vNumeroTrabalhador = rst.Fields("nrLograd").Value.ToString.Trim
                    vComplementoTrabalhador = Mid(rst.Fields("complemento").Value.ToString.Trim, 1, 30)
                    vBairroTrabalhador = Mid(rst.Fields("bairro").Value.ToString.Trim, 1, 90)
                    ' The first 8 characters are kept first, and DesFormatar is applied
                    ' afterwards.
                    vCepTrabalhador = DesFormatar(Mid(rst.Fields("cep").Value.ToString.Trim, 1, 8))
                    vCodigoMunicipio = DesFormatar(rst.Fields("codMunic").Value.ToString.Trim)
                    If vCodigoMunicipio <> String.Empty Then
                        ' A municipality code that is present must be exactly 7 characters after
                        ' DesFormatar. An empty code passes here and is caught at 276.
                        If vCodigoMunicipio.Trim.Length <> 7 Then
                            MsgBox("Código do município em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            rst.Close()
                            Return False
                        End If
                    End If
                    vUfTrabalhador = DesFormatar(rst.Fields("uf").Value.ToString.Trim)
                    If vUfTrabalhador <> String.Empty Then
                        ' A state abbreviation that is present must be exactly 2 characters. An
                        ' empty one is rejected later at 280.
                        If vUfTrabalhador.Trim.Length <> 2 Then
                            MsgBox("UF em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            rst.Close()
                            Return False
                        End If
                    End If

                    vDeficienteFisico = rst.Fields("defFisica").Value.ToString.Trim
                    vDeficienteVisual = rst.Fields("defVisual").Value.ToString.Trim
                    vDeficienteAuditivo = rst.Fields("defAuditiva").Value.ToString.Trim
                    vDeficienteMental = rst.Fields("defMental").Value.ToString.Trim
                    vDeficienteIntelectual = rst.Fields("defIntelectual").Value.ToString.Trim
                    ' Any non-empty child id from the left join turns on the dependents block
                    ' written at 481.
                    If rst.Fields("id_dependente").Value.ToString.Trim <> String.Empty Then
                        vTemDependente = 1
                    End If
                    vDataInicio = Mid(rst.Fields("dtInicio").Value.ToString.Trim, 1, 10)
                    ' Same dd/MM/yyyy to yyyy-MM-dd rearrangement as the birth date. The result is
                    ' parsed with CDate at 422 and again at 566.
                    If vDataInicio <> String.Empty Then vDataInicio = Mid(vDataInicio, 7, 4) & "-" & Mid(vDataInicio, 4, 2) & "-" & Mid(vDataInicio, 1, 2)
                    vNomeCargo = rst.Fields("nmCargo").Value.ToString.Trim
                    ' Padded to six digits. An empty CBO becomes "000000", so the check at 297
                    ' only fires when no row was read.
                    vCboCargo = rst.Fields("CBOCargo").Value.ToString.Trim.PadLeft(6, "0")
                    vNis = rst.Fields("nisTrab").Value.ToString.Trim
                    vNomeMae = rst.Fields("nmMae").Value.ToString.Trim
                    vNomePai = rst.Fields("nmPai").Value.ToString.Trim
                    vTipoLogradouro = rst.Fields("tpLograd").Value.ToString.Trim
                    vCodigoCargo = rst.Fields("codCargo").Value.ToString.Trim

                    ' Kept as the text ToString produces. It is turned into a dot-decimal number
                    ' at 434.
                    vRemuneracao = rst.Fields("salario_base").Value.ToString.Trim
                End If
            End If
            If Not rst Is Nothing Then
                rst.Close()
            End If

            ' These checks run in a fixed order, and the first empty field aborts with its own
            ' message. Complement and the parents' names are not required.
            If vCpfTrabalhador = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNomeTrabalhador = String.Empty Then
                MsgBox("Nome do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vSexoTrabalhador = String.Empty Then
                MsgBox("Sexo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vRacaTrabalhador = String.Empty Then
                MsgBox("Raça/Cor do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vEstadoCivil = String.Empty Then
                MsgBox("Estado civil do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vGrauDeInstrucao = String.Empty Then
                MsgBox("Grau de instrução do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vDataDeNascimento = String.Empty Then
                MsgBox("Data de nascimento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vPaisDeNascimento = String.Empty Then
                MsgBox("País de nascimento do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNacionalidadeCodigo = String.Empty Then
                MsgBox("Nacionalidade do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vLogradouroTrabalhador = String.Empty Then
                MsgBox("Logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNumeroTrabalhador = String.Empty Then
                MsgBox("Número do logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vBairroTrabalhador = String.Empty Then
                MsgBox("Bairro do logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCepTrabalhador = String.Empty Then
                MsgBox("Cep do logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCodigoMunicipio = String.Empty Then
                MsgBox("Município do logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vUfTrabalhador = String.Empty Then
                MsgBox("UF do logradouro do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' Missing disability flags default to "N" instead of stopping the run.
            If vDeficienteFisico = String.Empty Then vDeficienteFisico = "N"
            If vDeficienteVisual = String.Empty Then vDeficienteVisual = "N"
            If vDeficienteAuditivo = String.Empty Then vDeficienteAuditivo = "N"
            If vDeficienteMental = String.Empty Then vDeficienteMental = "N"
            If vDeficienteIntelectual = String.Empty Then vDeficienteIntelectual = "N"
            If vDataInicio = String.Empty Then
                MsgBox("Data de admissão do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNomeCargo = String.Empty Then
                MsgBox("Nome do cargo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCboCargo = String.Empty Then
                MsgBox("CBO do cargo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNis = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vTipoLogradouro = String.Empty Then
                MsgBox("Tipo de logradouro do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCodigoCargo = String.Empty Then
                MsgBox("Código do cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            vIdLote = "ID1"
            If Len(vCnpjEmpresa) = 8 Then
                vLoteCnpj = New String("0", 6)
                vIdLote &= vCnpjEmpresa & vLoteCnpj
            Else
                vIdLote &= vCnpjEmpresa
            End If
            vIdLote = vIdLote & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            vIdLote &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vLoteCnpj = New String("0", 5)
            vIdLote &= vLoteCnpj

            ' The id both names a subfolder of the output path and is stored in eventosEsocial at
            ' 587.
            vProximoArquivoId = VerificarUltimoArquivoEnviado(2300)
            If vProximoArquivoId = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Efetua a geração do arquivo texto a ser utilizado pelo componente da Tecnospeed
            Dim Data As DateTime = DateTime.Now
            'Preparando o diretório para receber o arquivo
            If Not Directory.Exists(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\") Then
                ' CreateDirectory builds every missing level of the nested path in one call.
                Directory.CreateDirectory(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\")
            End If
            'Preparando o arquivo para o processamento
            If File.Exists(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & NomeArquivo) Then
                ' An earlier file with the same name in this folder is removed before writing.
                File.Delete(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & NomeArquivo)
            End If
            'Iniciando a criação do arquivo texto
            vSQL = "Select * From configuracoes_esocial "
            If Consultar(vSQL, rst, True, True) Then
                If Not rst.EOF Then
                    ' Only the first two characters of ambiente are kept, and CInt converts them
                    ' when writing tpAmb_6.
                    vAmbiente = Strings.Left(rst.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A NULL prefix becomes an empty string, and the lines below then replace it
                    ' with "1".
                    vNomeSistema = IIf(IsDBNull(rst.Fields("prefixo").Value), "", rst.Fields("prefixo").Value)
                Else
                    ' A query that succeeds with no rows aborts here. A query that fails leaves
                    ' vAmbiente empty and vNomeSistema at the product version.
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If
            If Not rst Is Nothing Then rst.Close()
            If vNomeSistema <> String.Empty Then
                ' The CInt result is stored back into a string, so "007" becomes "7".
                vNomeSistema = CInt(vNomeSistema)
            Else
                vNomeSistema = "1"
            End If

            'Efetuando o processamento
            Try
                ' File number 1 is the fixed handle used for writing below. Closing it first
                ' clears any handle left open, and a failure to close is ignored.
                FileClose(1)
            Catch ex As Exception

            End Try
            ' OpenMode.Output creates the file, or truncates it if it already exists.
            FileOpen(1, Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & NomeArquivo, OpenMode.Output)
            ' The TX2 layout is a header line, then one name_index=value line per field, then
            ' SALVARS2300. Optional fields are still written, with an empty value.
            PrintLine(1, TAB(0), "INCLUIRS2300")

            If vTipoDeEvento = 2 Then
                PrintLine(1, TAB(0), "indRetif_4=2")
                PrintLine(1, TAB(0), "nrRecibo_5=" & vRecibo)
            Else
                PrintLine(1, TAB(0), "indRetif_4=1")
            End If

            PrintLine(1, TAB(0), "tpAmb_6=" & CInt(vAmbiente))
            PrintLine(1, TAB(0), "procEmi_7=1")
            PrintLine(1, TAB(0), "verProc_8=" & CInt(vNomeSistema))
            PrintLine(1, TAB(0), "tpInsc_10=" & CInt(vTipoInscricao))
            PrintLine(1, TAB(0), "nrInsc_11=" & vCnpjEmpresa)
            PrintLine(1, TAB(0), "cpfTrab_13=" & vCpfTrabalhador)
            PrintLine(1, TAB(0), "nmTrab_15=" & vNomeTrabalhador)
            PrintLine(1, TAB(0), "sexo_16=" & vSexoTrabalhador)
            PrintLine(1, TAB(0), "racaCor_17=" & vRacaTrabalhador)
            PrintLine(1, TAB(0), "estCiv_18=" & vEstadoCivil)
            PrintLine(1, TAB(0), "grauInstr_19=" & vGrauDeInstrucao)
            PrintLine(1, TAB(0), "nmSoc_20=")
            ' A date that does not parse makes CDate throw. The outer Catch then closes file
            ' number 1, leaving a partial TX2 on disk.
            PrintLine(1, TAB(0), "dtNascto_22=" & Format(CDate(vDataDeNascimento), "yyyy-MM-dd"))
            PrintLine(1, TAB(0), "paisNascto_25=" & vPaisDeNascimento)
            PrintLine(1, TAB(0), "paisNac_26=" & vNacionalidadeCodigo)
            PrintLine(1, TAB(0), "tpLograd_60=" & vTipoLogradouro)
            PrintLine(1, TAB(0), "dscLograd_61=" & vLogradouroTrabalhador)
            PrintLine(1, TAB(0), "nrLograd_62=" & vNumeroTrabalhador)
            PrintLine(1, TAB(0), "complemento_63=" & vComplementoTrabalhador)
            PrintLine(1, TAB(0), "bairro_64=" & vBairroTrabalhador)
            PrintLine(1, TAB(0), "cep_65=" & vCepTrabalhador)
            PrintLine(1, TAB(0), "codMunic_66=" & vCodigoMunicipio)
            PrintLine(1, TAB(0), "uf_67=" & vUfTrabalhador)
            PrintLine(1, TAB(0), "paisResid_69=")
            PrintLine(1, TAB(0), "dscLograd_167=")
            PrintLine(1, TAB(0), "nrLograd_168=")
            PrintLine(1, TAB(0), "complemento_169=")
            PrintLine(1, TAB(0), "bairro_170=")
            PrintLine(1, TAB(0), "nmCid_74=")
            PrintLine(1, TAB(0), "codPostal_75=")
            PrintLine(1, TAB(0), "tmpResid_171=")
            PrintLine(1, TAB(0), "condIng_172=")
            PrintLine(1, TAB(0), "defFisica_82=" & vDeficienteFisico)
            PrintLine(1, TAB(0), "defVisual_83=" & vDeficienteVisual)
            PrintLine(1, TAB(0), "defAuditiva_84=" & vDeficienteAuditivo)
            PrintLine(1, TAB(0), "defMental_85=" & vDeficienteMental)
            PrintLine(1, TAB(0), "defIntelectual_86=" & vDeficienteIntelectual)
            PrintLine(1, TAB(0), "reabReadap_87=" & vReabilitadoReadaptado)
            PrintLine(1, TAB(0), "observacao_88=")
            PrintLine(1, TAB(0), "fonePrinc_99=")
            PrintLine(1, TAB(0), "emailPrinc_101=")

            ' cadIni_164 is always "S", and the category and start date come from the fixed
            ' vCodigoCategoria and the admission date.
            PrintLine(1, TAB(0), "cadIni_164=S")
            PrintLine(1, TAB(0), "matricula_173=" & vMatriculaTrabalhador)
            PrintLine(1, TAB(0), "codCateg_104=" & vCodigoCategoria)
            PrintLine(1, TAB(0), "dtInicio_105=" & Format(CDate(vDataInicio), "yyyy-MM-dd"))
            PrintLine(1, TAB(0), "nrProcTrab_174=")

            ' With the fixed category 723 the Else branch always runs, writing an empty
            ' natAtividade_106.
            If vCodigoCategoria = "201" Or vCodigoCategoria = "202" Or vCodigoCategoria = "401" Or vCodigoCategoria = "731" Or vCodigoCategoria = "734" Or vCodigoCategoria = "738" Then
                PrintLine(1, TAB(0), "natAtividade_106=1")
            Else
                PrintLine(1, TAB(0), "natAtividade_106=")
            End If
            PrintLine(1, TAB(0), "nmCargo_175=" & vNomeCargo)
            PrintLine(1, TAB(0), "CBOCargo_176=" & vCboCargo)
            PrintLine(1, TAB(0), "nmFuncao_177=")
            PrintLine(1, TAB(0), "CBOFuncao_178=")
            ' Removes thousands dots, then turns the decimal comma into a dot. For example
            ' "1.234,56" becomes "1234,56" and then "1234.56".
            PrintLine(1, TAB(0), "vrSalFx_112=" & Replace(Replace(vRemuneracao, ".", ""), ",", "."))
            ' The salary unit is always written as 5.
            PrintLine(1, TAB(0), "undSalFixo_113=5")
            PrintLine(1, TAB(0), "dscSalVar_114=")
            PrintLine(1, TAB(0), "dtOpcFGTS_179=")
            PrintLine(1, TAB(0), "categOrig_119=")
            PrintLine(1, TAB(0), "tpInsc_180=")
            PrintLine(1, TAB(0), "nrInsc_181=")
            PrintLine(1, TAB(0), "dtAdmOrig_121=")
            PrintLine(1, TAB(0), "matricOrig_122=")
            PrintLine(1, TAB(0), "tpRegTrab_182=")
            PrintLine(1, TAB(0), "tpRegPrev_183=")
            PrintLine(1, TAB(0), "categOrig_184=")
            PrintLine(1, TAB(0), "cnpjCednt_125=")
            PrintLine(1, TAB(0), "matricCed_126=")
            PrintLine(1, TAB(0), "dtAdmCed_127=")
            PrintLine(1, TAB(0), "tpRegTrab_185=")
            PrintLine(1, TAB(0), "tpRegPrev_186=")
            PrintLine(1, TAB(0), "indRemunCargo_187=")
            PrintLine(1, TAB(0), "tpRegTrab_188=")
            PrintLine(1, TAB(0), "tpRegPrev_189=")
            PrintLine(1, TAB(0), "categOrig_199=")
            PrintLine(1, TAB(0), "cnpjOrig_200=")
            PrintLine(1, TAB(0), "matricOrig_201=")
            PrintLine(1, TAB(0), "dtExercOrig_202=")
            PrintLine(1, TAB(0), "natEstagio_132=")
            PrintLine(1, TAB(0), "nivEstagio_133=")
            PrintLine(1, TAB(0), "areaAtuacao_134=")
            PrintLine(1, TAB(0), "nrApol_135=")
            PrintLine(1, TAB(0), "dtPrevTerm_137=")
            PrintLine(1, TAB(0), "cnpjInstEnsino_139=")
            PrintLine(1, TAB(0), "nmRazao_140=")
            PrintLine(1, TAB(0), "dscLograd_190=")
            PrintLine(1, TAB(0), "nrLograd_191=")
            PrintLine(1, TAB(0), "bairro_192=")
            PrintLine(1, TAB(0), "cep_193=")
            PrintLine(1, TAB(0), "codMunic_194=")
            PrintLine(1, TAB(0), "uf_195=")
            PrintLine(1, TAB(0), "cnpjAgntInteg_148=")
            PrintLine(1, TAB(0), "cpfSupervisor_157=")
            PrintLine(1, TAB(0), "cpfAnt_165=")
            PrintLine(1, TAB(0), "matricAnt_196=")
            PrintLine(1, TAB(0), "dtAltCPF_166=")
            PrintLine(1, TAB(0), "observacao_197=")
            PrintLine(1, TAB(0), "dtIniAfast_160=")
            PrintLine(1, TAB(0), "codMotAfast_161=")
            PrintLine(1, TAB(0), "dtTerm_163=")

            If vTemDependente = 1 Then
                ' incTrab is derived in SQL, so a NULL or 0 deficiente value becomes 'N' and any
                ' other value becomes 'S'.
                vSQL = "Select tpDep, nome As nmDep, data_nascimento As dtNascto, cpf As cpfDep, depIRRF, depSF, "
                vSQL &= "Case When IfNull(deficiente,0)=0 Then 'N' Else 'S' End As incTrab "
                vSQL &= "From " & mySqlDataBase & ".`colaborador_filho` "
                vSQL &= "Where id_colaborador = " & vIdColaborador & " "
                If Consultar(vSQL, rst, True, True) Then
                    ' All dependents are written between a single INCLUIRDEPENDENTE_50 and
                    ' SALVARDEPENDENTE_50 pair, with one group of seven fields per child. If the
                    ' query fails, the whole block is omitted.
                    PrintLine(1, TAB(0), "INCLUIRDEPENDENTE_50")
                    While Not rst.EOF
                        ' The dependent type is padded to two digits, so 3 becomes "03".
                        PrintLine(1, TAB(0), "tpDep_90=" & rst.Fields("tpDep").Value.ToString.Trim.PadLeft(2, "0"))
                        PrintLine(1, TAB(0), "nmDep_91=" & rst.Fields("nmDep").Value.ToString.Trim)
                        ' The first 10 characters are parsed with CDate. An empty or unparsable
                        ' birth date throws, and the outer Catch handles it.
                        PrintLine(1, TAB(0), "dtNascto_198=" & Format(CDate(Mid(rst.Fields("dtNascto").Value.ToString.Trim, 1, 10)), "yyyy-MM-dd"))
                        PrintLine(1, TAB(0), "cpfDep_93=" & rst.Fields("cpfDep").Value.ToString.Trim)
                        PrintLine(1, TAB(0), "depIRRF_94=" & rst.Fields("depIRRF").Value.ToString.Trim)
                        PrintLine(1, TAB(0), "depSF_95=" & rst.Fields("depSF").Value.ToString.Trim)
                        PrintLine(1, TAB(0), "incTrab_97=" & rst.Fields("incTrab").Value.ToString.Trim)
                        rst.MoveNext()
                    End While
                    PrintLine(1, TAB(0), "SALVARDEPENDENTE_50")
                    rst.Close()
                End If
            End If

            ' The file must be closed here so its content is flushed before the component reads it
            ' at 512.
            PrintLine(1, TAB(0), "SALVARS2300")
            FileClose(1)

            'Verificando se está tudo configurado. Caso não esteja irá retornar mensagem
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' Signing is expected to produce the "_as.XML" file, which is the one sent at 523 and
            ' recorded at 548.
            If tecnospeed_assinar_evento(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Enviando o lote de eventos
            Try
                ' The result is either "500" for a communication error or text in the form
                ' "protocol|description". The second argument is passed through unchanged.
                vRetornoArquivo = tecnospeed_enviar_lote_eventos(Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If vRetornoArquivo = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    ' Clearing the protocol makes the consult step at 545 skip, and leaves
                    ' vCodigoRetorno at 500 so the check at 595 reports a failure.
                    vCodigoRetorno = "500"
                    vDescricaoRetorno = "Erro no serviço"
                    vXmlAssinado = ""
                    vRetornoProtocolo = ""
                Else
                    vCodigoRetorno = "201"
                    ' For example "123|Lote recebido" gives the description "Lote recebido" and
                    ' the protocol "123". With no "|", Mid gets a length of -1 and throws, and the
                    ' Catch below records 500.
                    vDescricaoRetorno = Trim(Mid(vRetornoArquivo, InStr(vRetornoArquivo, "|") + 1, Len(vRetornoArquivo)))
                    vXmlAssinado = ""
                    vRetornoProtocolo = Trim(Mid(vRetornoArquivo, 1, InStr(vRetornoArquivo, "|") - 1))
                End If
            Catch ex As Exception
                vCodigoRetorno = "500"
                vDescricaoRetorno = "Erro no serviço"
                vXmlAssinado = ""
                vRetornoProtocolo = ""
            End Try

            'Consultando o protocolo do lote de eventos
            If vRetornoProtocolo <> String.Empty Then
                ' The consult result replaces vRetornoArquivo. Here it is only tested for
                ' emptiness at 595.
                vRetornoArquivo = tecnospeed_consultar_lote_eventos(vRetornoProtocolo, "2300", 0)
            End If

            ' The recorded path is the signed "_as.XML" file, not the TX2.
            vDiretorio = Diretorio & "\S2300\" & Format(Data, "ddMMyyyy") & "\" & vProximoArquivoId & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The row is inserted even when sending failed, so every attempt that gets this far is
            ' logged. The return code and description fill codigo_geracao and descricao_geracao.
            ' data_envio gets the current time, and the protocol goes into id_lote, while
            ' codigo_retorno, descricao_retorno, data_retorno and protocolo_envio are NULL.
            vSQL = "Insert Into arquivo_esocial_s_2300 ("
            vSQL &= "matricula, "
            vSQL &= "data_inicio, "
            vSQL &= "usuario, "
            vSQL &= "data_geracao, "
            vSQL &= "diretorio_geracao, "
            vSQL &= "nome_arquivo, "
            vSQL &= "codigo_geracao, "
            vSQL &= "descricao_geracao, "
            vSQL &= "codigo_retorno, "
            vSQL &= "descricao_retorno, "
            vSQL &= "data_envio, "
            vSQL &= "data_retorno, "
            vSQL &= "protocolo_envio, "
            vSQL &= "id_lote "
            vSQL &= ") Values ( "
            vSQL &= "'" & vIdColaborador & "', "
            vSQL &= "'" & Format(CDate(vDataInicio), "yyyy-MM-dd") & "', "
            vSQL &= "'" & usuario.login & "', "
            vSQL &= "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSQL &= "'" & EscaparSql(vDiretorio) & "', "
            vSQL &= "'" & NomeArquivo & "', "
            vSQL &= "'" & vCodigoRetorno & "', "
            ' Backslashes are doubled and single quotes doubled, so a\b'c becomes a\\b''c inside
            ' the quoted SQL literal.
            vSQL &= "'" & Replace(Replace(vDescricaoRetorno, "\", "\\"), "'", "''") & "', "
            vSQL &= "NULL, "
            vSQL &= "NULL, "
            vSQL &= "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSQL &= "NULL, "
            vSQL &= "NULL, "
            vSQL &= "'" & Replace(Replace(vRetornoProtocolo, "\", "\\"), "'", "''") & "' "
            vSQL &= ") "

            If Not Executar(vSQL, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                ' The cursor is reset before returning so the form does not keep a wait cursor
                ' after the error.
                Cursor = Cursors.Default
                Return False
            End If

            ' This links the pending event row to the generated file id and event 2300. Like the
            ' insert, it runs whether or not transmission succeeded.
            vSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & vProximoArquivoId & "', evento_arquivo_esocial = '2300' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            If Not Executar(vSQL, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If

            ' The outcome is judged only after both database writes, so a failed send is still
            ' recorded before False is returned.
            If vCodigoRetorno = "500" Or vRetornoArquivo = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vCodigoRetorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Reached only with return code 201 and a non-empty result from the send or consult
            ' step.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")

            Return True
        Catch ex As Exception
            ' Any exception not handled above, such as a CDate or CInt on bad data, ends here.
            ' File number 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            ' Database rows written before the exception are not undone.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
