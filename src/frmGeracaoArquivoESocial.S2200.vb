Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every failed check or step shows a message box and returns False. When vTipoDeEvento is 2,
    ''' the event is a retification and needs vRecibo. Any other value sends an original event.
    ''' vPkey selects the eventosEsocial row that is updated at the end. The result is True only
    ''' when the send succeeds and the batch query returns text.
    ''' </summary>
    Public Function GerarS2200(ByVal vTipoMovimento As Integer, ByVal vIdColaborador As Integer, Optional vPkey As String = "", Optional vRecibo As String = "", Optional vTipoDeEvento As Integer = 1) As Boolean

        Try

            ' The stem is "S2200_" followed by the current date and time as yyyyMMddHHmmss, so two
            ' calls in the same second produce the same name. The TX2, the converted .XML, the
            ' signed _as.XML and the return name all share this stem.
            Me.NomeArquivo = "S2200_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            Me.NomeArquivo = Me.NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' The return name is built from the stem before ".TX2" is appended, so it carries no
            ' TX2 extension.
            Me.NomeArquivoRetorno = Me.NomeArquivo & "_retorno.xml"
            Me.NomeArquivo = Me.NomeArquivo & ".TX2"

            Dim varIdeEvento As String = String.Empty
            Dim varTpInsc As String = "1"
            Dim varNrInsc As String = String.Empty
            Dim varCaepf As String = String.Empty
            Dim varIdioma As String = "1"
            Dim varModoEnvio As String = "1"
            Dim varVersaoEvento As String = "1"
            ' This starts as the application's product version but is replaced by the prefixo
            ' column of configuracoes_esocial when that table returns a row. A null prefix falls
            ' back to "1".
            Dim varVersaoEsocial As String = Application.ProductVersion
            Dim varSql As String = String.Empty

            'Definição de variavel que irá receber os dados das empresas.
            Dim rs As New ADODB.Recordset

            ' These are legal-nature codes for which the company is identified by its CNPJ root.
            ' The match is an InStr substring search on this comma-separated text, using the
            ' company's code with its hyphens removed.
            Dim vListaNaturezaJuridicaComCNPJGeral As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim varNaturezaJuridica As String = String.Empty
            Dim varCpf As String = String.Empty
            Dim varNome As String = String.Empty
            Dim varSexo As String = String.Empty
            Dim varRaca As String = String.Empty
            Dim varEstadoCivil As String = String.Empty
            Dim varGrauInstrucao As String = String.Empty
            Dim varDataNascimento As String = String.Empty
            Dim varNaturalidade As String = String.Empty
            Dim varNacionalidade As String = String.Empty
            Dim varTpLograd As String = String.Empty
            Dim varDescLograd As String = String.Empty
            Dim varNumLograd As String = String.Empty
            Dim varComplemento As String = String.Empty
            Dim varBairro As String = String.Empty
            Dim varCep As String = String.Empty
            Dim varCodMunic As String = String.Empty
            Dim varUf As String = String.Empty
            Dim varMatriculaTrabalhador As String = String.Empty
            ' The work regime and social security regime are fixed at "1" and are written to the
            ' TX2 unchanged; no query overrides them.
            Dim varTpRegTrab As String = "1"
            Dim varTpRegPrev As String = "1"
            ' cadIni starts as "N" and becomes "S" only when the admission date falls before the
            ' obligation cutoff set below.
            Dim varCadIni As String = "N"
            Dim varDtAdmissao As String = String.Empty
            Dim varTpAdmissao As String = String.Empty
            Dim varIndAdmissao As String = "1"
            Dim varTpRegJor As String = String.Empty
            Dim varNatAtividade As String = "1"
            Dim varCnpjSind As String = String.Empty
            Dim varDtOpcFGTS As String = String.Empty
            Dim varNmCargo As String = String.Empty
            Dim varCbOCargo As String = String.Empty
            ' The category, salary unit, contract type and workplace inscription type are fixed
            ' constants that are written as they stand.
            Dim varCodCateg As String = "101"
            Dim varVrSalFx As String = String.Empty
            Dim varUndSalFixo As String = "5"
            Dim varTpContr As String = "1"
            Dim varTpInscLocTrab As String = "1"
            Dim varNrInscLocTrab As String = String.Empty
            Dim varQtdHrSem As String = String.Empty
            Dim varTpJornada As String = String.Empty
            Dim varTmpParc As String = String.Empty
            Dim varDescHorario As String = String.Empty
            Dim varDscJorn As String = String.Empty
            Dim varNisTrab As String = String.Empty
            Dim varNmMae As String = String.Empty
            Dim varNmPai As String = String.Empty
            Dim varTpDeficiencia As String = String.Empty
            Dim varDtBase As String = String.Empty
            Dim varTipoLote As String = "1"
            Dim varIdCargo As String = String.Empty
            Dim varidHorContrat As String = String.Empty

            Dim varIdArquivo As Long = 0

            Dim varMsgRetorno As String = String.Empty
            Dim varArquivoGerado As String = String.Empty
            Dim varNumRetorno As String = String.Empty
            Dim varLinkArquivoRetorno As String = String.Empty
            Dim varFinalidade As String = String.Empty
            Dim varPer As String = String.Empty
            Dim varReciboEnvio As String = String.Empty
            Dim varLote As String = String.Empty
            Dim varTipoAmbienteESocial As String = String.Empty
            Dim varDados As String = String.Empty
            Dim varDescricaoCargo As String = String.Empty

            ' This cutoff is compared with the admission date to choose cadIni. Admissions before
            ' it are flagged "S"; later or equal ones stay "N".
            varInicioObrigatoriedade = CDate("2018-10-10")

            ' A retification cannot be built without the receipt of the event it corrects, so an
            ' empty vRecibo stops the method before any query runs. The Integer parameter is
            ' compared with "2" through numeric conversion.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            ' Only the first Empresa row is read. If the query fails or returns no rows, both
            ' inscriptions stay empty and the check after the close stops the method.
            varSql = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(varSql, rs, True, True) Then
                If Not rs.EOF Then

                    'Resgata a naturezareza juridica para saber se a o processo deve ser feito na matriz ou na filial.
                    varNaturezaJuridica = Replace(rs.Fields("nat_juridica").Value, "-", "")
                    ' The legal nature is compared with its hyphens removed. When this check
                    ' matches, the inscription is the 8-digit root of the CNPJ; otherwise, an
                    ' empty code too, it is the full trimmed value.
                    If varNaturezaJuridica <> String.Empty AndAlso InStr(vListaNaturezaJuridicaComCNPJGeral, varNaturezaJuridica) > 0 Then

                        'Resgata os 8 primeiros digitos do cnpj.
                        varNrInsc = Mid(rs.Fields("cnpj").Value.ToString.Trim, 1, 8)

                    Else

                        'Resgata apenas o cnpj.
                        varNrInsc = rs.Fields("cnpj").Value.ToString.Trim

                    End If

                    ' The workplace inscription is always the full CNPJ passed through
                    ' DesFormatar, whatever the legal nature decided for nrInsc.
                    varNrInscLocTrab = DesFormatar(rs.Fields("cnpj").Value.ToString.Trim)

                End If
            End If
            ' The recordset is closed here so the same object can be reused by the next Consultar
            ' call.
            If Not rs Is Nothing Then
                rs.Close()
            End If


            ' This is reached with empty values when the company row is missing or its CNPJ is
            ' blank.
            If varNrInsc = String.Empty Or varNrInscLocTrab = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Left joins keep the employee row even when the union, CBO, group, schedule, street
            ' type or state link is missing. Those columns then come back empty and are rejected
            ' by the format or empty checks that follow.
            varSql = "Select c.cpf, c.nome, c.sexo, c.id_raca, c.estado_civil, c.id_grau_instrucao, c.data_nascimento, "
            varSql = varSql & "c.id_nacionalidade, tl.sigla, c.logradouro, c.numero, c.complemento, c.bairro, "
            varSql = varSql & "c.cep, c.id_municipio, e.sigla descricao_estado, c.id, c.data_admissao, c.CodTipoAdmissao, c.salario_base, "
            varSql = varSql & "c.horas_mes, c.CodRegimeJornada, s.cnpj, c.descricao_cbo, cb.cbo, h.descricao as desc_horario, h.hora1, "
            varSql = varSql & "h.hora2, h.hora3, h.hora4, c.CodTempoParcial, c.CodTipoJornada, c.pis_pasep As nisTrab, "
            varSql = varSql & "c.nome_mae As nmMae, c.nome_pai As nmPai, c.id_deficiencia As idDeficiencia, cb.iniValid As dtBase, "
            varSql = varSql & "c.id_cbo As codCargo, h.id As codHorContrat, cb.descricao as descricao_cargo "
            varSql = varSql & "From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`Sindicato` s On (c.id_sindicato = s.id) "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`CBO` cb ON (c.id_cbo = cb.id) "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`grupo` g ON (c.id_grupo = g.id) "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`Horario` h ON (g.id_Horario = h.id) "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`tipoLogradouro` tl ON (c.codTipoLogradouro = tl.id) "
            varSql = varSql & "Left Join " & classPrincipal.mySqlDataBase & ".`estado` e ON (c.id_estado = e.codigo_estado) "
            varSql = varSql & "Where c.ID = " & vIdColaborador
            ' If Consultar returns False, nothing is read, all values stay empty, and the first
            ' empty-value check below (the CPF) stops the method.
            If classMySQL.Consultar(varSql, rs, True, True) Then
                If Not rs.EOF Then

                    ' After DesFormatar the CPF must be exactly 11 characters. Every early return
                    ' inside this block closes the recordset itself, because the normal close
                    ' further down is skipped.
                    varCpf = DesFormatar(rs.Fields("cpf").Value.ToString.Trim)
                    If varCpf.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rs.Close()
                        Return False
                    End If

                    ' Mid keeps at most the first 70 characters. Shorter names pass unchanged.
                    varNome = Mid(rs.Fields("nome").Value.ToString.Trim, 1, 70)

                    varSexo = rs.Fields("sexo").Value.ToString.Trim
                    varRaca = rs.Fields("id_raca").Value.ToString.Trim

                    varEstadoCivil = rs.Fields("estado_civil").Value.ToString.Trim
                    If varEstadoCivil <> String.Empty Then
                        ' The stored text is compared after RetirarAcentuacao and upper-casing and
                        ' is mapped to codes 1 to 5. Any other non-empty text is kept as it stands
                        ' and written to the TX2 unchanged.
                        If RetirarAcentuacao(varEstadoCivil.Trim.ToUpper) = "SOLTEIRO" Then
                            varEstadoCivil = 1
                        ElseIf RetirarAcentuacao(varEstadoCivil.Trim.ToUpper) = "CASADO" Then
                            varEstadoCivil = 2
                        ElseIf RetirarAcentuacao(varEstadoCivil.Trim.ToUpper) = "DIVORCIADO" Then
                            varEstadoCivil = 3
                        ElseIf RetirarAcentuacao(varEstadoCivil.Trim.ToUpper) = "SEPARADO" Then
                            varEstadoCivil = 4
                        ElseIf RetirarAcentuacao(varEstadoCivil.Trim.ToUpper) = "VIUVO" Then
                            varEstadoCivil = 5
                        End If
                    End If

                    ' PadLeft always yields at least two characters. For example, "7" becomes
                    ' "07", and an empty value becomes "00".
                    varGrauInstrucao = rs.Fields("id_grau_instrucao").Value.ToString.PadLeft(2, "0")

                    ' Only the first 10 characters are parsed by CDate, so any time part is
                    ' ignored. A null or unparseable value raises an exception that ends in the
                    ' outer Catch.
                    varDataNascimento = Format(CDate(Mid(rs.Fields("data_nascimento").Value.ToString.Trim, 1, 10)), "yyyy-MM-dd")
                    ' The single column id_nacionalidade feeds both the birth country and the
                    ' nationality.
                    varNaturalidade = rs.Fields("id_nacionalidade").Value.ToString.Trim
                    varNacionalidade = rs.Fields("id_nacionalidade").Value.ToString.Trim

                    varTpLograd = rs.Fields("sigla").Value.ToString.Trim
                    ' The Mid calls cap the street at 100 characters, the number at 10, the
                    ' complement at 30 and the district at 90.
                    varDescLograd = Mid(rs.Fields("logradouro").Value.ToString.Trim, 1, 100)
                    varNumLograd = Mid(rs.Fields("numero").Value.ToString.Trim, 1, 10)
                    ' An empty house number is replaced with "S/N", so the number line is always
                    ' written.
                    If varNumLograd = String.Empty Then
                        varNumLograd = "S/N"
                    End If
                    varComplemento = Mid(rs.Fields("complemento").Value.ToString.Trim, 1, 30)
                    varBairro = Mid(rs.Fields("bairro").Value.ToString.Trim, 1, 90)
                    ' The first 8 characters are taken before DesFormatar is applied to them.
                    varCep = DesFormatar(Mid(rs.Fields("cep").Value.ToString.Trim, 1, 8))
                    varCodMunic = DesFormatar(rs.Fields("id_municipio").Value.ToString.Trim)

                    ' A non-empty municipality code must be exactly 7 characters. An empty code
                    ' passes this check but is rejected later with its own message.
                    If varCodMunic <> String.Empty Then
                        If varCodMunic.Trim.Length <> 7 Then
                            MsgBox("Código do município em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            rs.Close()
                            Return False
                        End If
                    End If

                    ' A non-empty UF must be exactly 2 characters after DesFormatar. An empty UF
                    ' is handled by the later check.
                    varUf = DesFormatar(rs.Fields("descricao_estado").Value.ToString.Trim)
                    If varUf <> String.Empty Then
                        If varUf.Trim.Length <> 2 Then
                            MsgBox("UF em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            rs.Close()
                            Return False
                        End If
                    End If

                    ' The employee's database id serves as the matricula. It is written to the TX2
                    ' and is also the key of the row inserted into arquivo_esocial_s_2200.
                    varMatriculaTrabalhador = rs.Fields("id").Value.ToString.Trim

                    varDtAdmissao = Format(CDate(Mid(rs.Fields("data_admissao").Value.ToString.Trim, 1, 10)), "yyyy-MM-dd")
                    ' CInt raises an exception for a non-numeric admission type, which ends in the
                    ' outer Catch. The number is then stored back into a String variable.
                    varTpAdmissao = CInt(rs.Fields("CodTipoAdmissao").Value.ToString.Trim)
                    varTpRegJor = rs.Fields("CodRegimeJornada").Value.ToString.Trim
                    ' The union CNPJ length is checked on the value as stored, without
                    ' DesFormatar, so the database value must be exactly 14 characters. A missing
                    ' union join gives an empty value, which fails here with the format message.
                    varCnpjSind = rs.Fields("cnpj").Value.ToString.Trim
                    If varCnpjSind.Trim.Length <> 14 Then
                        MsgBox("Cnpj do sindicato em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rs.Close()
                        Return False
                    End If
                    ' The FGTS option date is the first 10 characters of the admission date,
                    ' written as yyyy-MM-dd like dtAdm_114.
                    varDtOpcFGTS = Mid(rs.Fields("data_admissao").Value.ToString.Trim, 1, 10)
                    ' The job title comes from descricao_cbo, capped at 100 characters.
                    varNmCargo = Mid(rs.Fields("descricao_cbo").Value.ToString.Trim, 1, 100)
                    varCbOCargo = rs.Fields("cbo").Value.ToString.Trim
                    ' The CBO must be six characters long and numeric. Both failures show the same
                    ' message.
                    If varCbOCargo.Trim.Length <> 6 Then
                        MsgBox("Cbo em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rs.Close()
                        Return False
                    Else
                        If Not IsNumeric(varCbOCargo) Then
                            MsgBox("Cbo em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            rs.Close()
                            Return False
                        End If
                    End If
                    varVrSalFx = rs.Fields("salario_base").Value.ToString.Trim
                    ' horas_mes must be numeric. Dividing it by 5 gives the weekly hours written
                    ' as qtdHrsSem_176. For example, 220 becomes 44. CInt rounds halves to the
                    ' even number, so 222.5 / 5 = 44.5 becomes 44.
                    varQtdHrSem = rs.Fields("horas_mes").Value.ToString.Trim
                    If IsNumeric(varQtdHrSem) = False Then
                        MsgBox("Quantidade de horas mensais em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rs.Close()
                        Return False
                    Else
                        varQtdHrSem = CInt(varQtdHrSem / 5)
                    End If
                    varTmpParc = rs.Fields("CodTempoParcial").Value.ToString.Trim
                    varTpJornada = rs.Fields("CodTipoJornada").Value.ToString.Trim
                    varDescHorario = rs.Fields("desc_horario").Value.ToString.Trim
                    ' Only a schedule description equal to "NOTURNO" in any letter case yields
                    ' "S". Every other value, including an empty one, yields "N", so this value is
                    ' never empty.
                    If varDescHorario.ToUpper = "NOTURNO" Then
                        varDescHorario = "S"
                    Else
                        varDescHorario = "N"
                    End If
                    ' The journey text is built only when all four schedule times are present. The
                    ' same four times are repeated for Monday to Friday, each followed by a
                    ' one-hour interval note, and the last entry ends with a period. If any time
                    ' is empty, the text stays empty and the method stops at the journey check
                    ' below.
                    If rs.Fields("hora1").Value.ToString.Trim <> String.Empty And rs.Fields("hora2").Value.ToString.Trim <> String.Empty And rs.Fields("hora3").Value.ToString.Trim <> String.Empty And rs.Fields("hora4").Value.ToString.Trim <> String.Empty Then
                        varDscJorn = "SEGUNDA-FEIRA - HORARIO: " & rs.Fields("hora1").Value.ToString.Trim & " " & rs.Fields("hora2").Value.ToString.Trim & " " & rs.Fields("hora3").Value.ToString.Trim & " " & rs.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                        varDscJorn = varDscJorn & "TERÇA-FEIRA - HORARIO: " & rs.Fields("hora1").Value.ToString.Trim & " " & rs.Fields("hora2").Value.ToString.Trim & " " & rs.Fields("hora3").Value.ToString.Trim & " " & rs.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                        varDscJorn = varDscJorn & "QUARTA-FEIRA - HORARIO: " & rs.Fields("hora1").Value.ToString.Trim & " " & rs.Fields("hora2").Value.ToString.Trim & " " & rs.Fields("hora3").Value.ToString.Trim & " " & rs.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                        varDscJorn = varDscJorn & "QUINTA-FEIRA - HORARIO: " & rs.Fields("hora1").Value.ToString.Trim & " " & rs.Fields("hora2").Value.ToString.Trim & " " & rs.Fields("hora3").Value.ToString.Trim & " " & rs.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA/ "
                        varDscJorn = varDscJorn & "SEXTA-FEIRA - HORARIO: " & rs.Fields("hora1").Value.ToString.Trim & " " & rs.Fields("hora2").Value.ToString.Trim & " " & rs.Fields("hora3").Value.ToString.Trim & " " & rs.Fields("hora4").Value.ToString.Trim & " INTERVALO: 01 HORA. "
                    End If

                    varNisTrab = rs.Fields("nisTrab").Value.ToString.Trim
                    varNmMae = rs.Fields("nmMae").Value.ToString.Trim
                    varNmPai = rs.Fields("nmPai").Value.ToString.Trim
                    varTpDeficiencia = rs.Fields("idDeficiencia").Value.ToString.Trim
                    ' Characters 6 and 7 of the CBO's iniValid text are taken, which are the month
                    ' digits of a yyyy-MM-dd value. The result is written only when it is not
                    ' empty.
                    varDtBase = Mid(rs.Fields("dtBase").Value.ToString.Trim, 6, 2)
                    varIdCargo = rs.Fields("codCargo").Value.ToString.Trim
                    varidHorContrat = rs.Fields("codHorContrat").Value.ToString.Trim
                    varDescricaoCargo = rs.Fields("descricao_cargo").Value.ToString.Trim

                Else
                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rs.Close()
                    Return False
                End If
            End If
            If Not rs Is Nothing Then
                rs.Close()
            End If


            ' Each mandatory value is checked in a fixed order, and the first empty one stops the
            ' method with its own message. The complement and dtBase are not checked here; they
            ' are simply omitted from the TX2 when empty.
            If varCpf = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNome = String.Empty Then
                MsgBox("Nome do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varSexo = String.Empty Then
                MsgBox("Sexo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varRaca = String.Empty Then
                MsgBox("Raça/Cor do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varEstadoCivil = String.Empty Then
                MsgBox("Estado civil do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varGrauInstrucao = String.Empty Then
                MsgBox("Grau de instrução do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDataNascimento = String.Empty Then
                MsgBox("Data de nascimento do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNaturalidade = String.Empty Then
                MsgBox("País de nascimento do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNacionalidade = String.Empty Then
                MsgBox("Nacionalidade do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varTpLograd = String.Empty Then
                MsgBox("Tipo de logradouro do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDescLograd = String.Empty Then
                MsgBox("Logradouro do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNumLograd = String.Empty Then
                MsgBox("Número do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varBairro = String.Empty Then
                MsgBox("Bairro do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varCep = String.Empty Then
                MsgBox("Cep do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varCodMunic = String.Empty Then
                MsgBox("Município do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varUf = String.Empty Then
                MsgBox("Uf do endereço do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varMatriculaTrabalhador = String.Empty Then
                MsgBox("Matrícula do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDtAdmissao = String.Empty Then
                MsgBox("Data de admissão do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varTpAdmissao = String.Empty Then
                MsgBox("Tipo de admissão do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varTpRegJor = String.Empty Then
                MsgBox("Tipo de jornada de trabalho do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varCnpjSind = String.Empty Then
                MsgBox("Cnpj do sindicato do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDtOpcFGTS = String.Empty Then
                MsgBox("Data de opção ao fgts do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNmCargo = String.Empty Then
                MsgBox("Cargo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varCbOCargo = String.Empty Then
                MsgBox("Cbo do cargo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varVrSalFx = String.Empty Then
                MsgBox("Salário fixo do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varQtdHrSem = String.Empty Then
                MsgBox("Quantidade de horas semanais do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varTmpParc = String.Empty Then
                MsgBox("Código relativo ao tipo de contrato em tempo parcial não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varTpJornada = String.Empty Then
                MsgBox("Tipo de jornada do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDescHorario = String.Empty Then
                MsgBox("Definição de horário noturno do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varDscJorn = String.Empty Then
                MsgBox("Descrição da jornada do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varNisTrab = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If varIdCargo = String.Empty Then
                MsgBox("Código do cargo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If varidHorContrat = String.Empty Then
                MsgBox("Id horário não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            varIdeEvento = "ID1"
            If Len(varNrInsc) = 8 Then
                varCaepf = New String("0", 6)
                varIdeEvento = varIdeEvento & varNrInsc & varCaepf
            Else
                varIdeEvento = varIdeEvento & varNrInsc
            End If

            varIdeEvento = varIdeEvento & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            varIdeEvento = varIdeEvento & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            varCaepf = New String("0", 5)
            varIdeEvento = varIdeEvento & varCaepf

            ' VerificarUltimoArquivoEnviado(2200) provides the id that names the output folder and
            ' is later written to eventosEsocial. A result of 0 stops the method before any file
            ' is created.
            varIdArquivo = VerificarUltimoArquivoEnviado(2200)
            If varIdArquivo = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Caminho Output
            Dim myDataHoje As DateTime = DateTime.Now
            ' The folder uses the current date as ddMMyyyy and the file id.
            ' Directory.CreateDirectory also creates any missing parent folders.
            If Not System.IO.Directory.Exists(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\")
            End If
            ' A file with the same name, which can only come from a call in the same second, is
            ' removed before writing starts.
            If System.IO.File.Exists(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Me.NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Me.NomeArquivo)
            End If


            ' The settings table is queried without the database prefix used by the other queries,
            ' and only its first row is read. When the query succeeds but returns no rows, the
            ' method stops.
            varSql = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(varSql, rs, True, True) Then
                If Not rs.EOF Then
                    ' The first two characters of ambiente become tpAmb_6 through CInt, so they
                    ' must be numeric.
                    varTipoAmbienteESocial = Strings.Left(rs.Fields("ambiente").Value.ToString.Trim, 2)
                    varVersaoEsocial = IIf(IsDBNull(rs.Fields("prefixo").Value), "", rs.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rs.Close()
                    Return False
                End If
            End If
            If Not rs Is Nothing Then
                rs.Close()
            End If

            ' A non-empty prefix is passed through CInt, so a non-numeric prefix raises an
            ' exception into the outer Catch. An empty prefix defaults to "1".
            If varVersaoEsocial <> String.Empty Then
                varVersaoEsocial = CInt(varVersaoEsocial)
            Else
                varVersaoEsocial = "1"
            End If

            'Caminho Output
            Try
                ' This clears file number 1 in case it was left open. The error raised when it is
                ' not open is ignored.
                FileClose(1)
            Catch ex As Exception
            End Try

            ' OpenMode.Output creates the file or overwrites it if it already exists.
            FileOpen(1, Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Me.NomeArquivo, OpenMode.Output)

            ' The TX2 opens with INCLUIRS2200 and closes with SALVARS2200. PrintLine with TAB(0)
            ' writes each "key=value" pair on its own line.
            varDados = "INCLUIRS2200"
            PrintLine(1, TAB(0), varDados)

            ' A retification writes indRetif_4=2 followed by the receipt line. Every other event
            ' type writes indRetif_4=1 and no receipt line.
            If vTipoDeEvento = 2 Then

                varDados = "indRetif_4=2"
                PrintLine(1, TAB(0), varDados)
                varDados = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), varDados)

            Else

                varDados = "indRetif_4=1"
                PrintLine(1, TAB(0), varDados)

            End If

            varDados = "tpAmb_6=" & CInt(varTipoAmbienteESocial)
            PrintLine(1, TAB(0), varDados)

            varDados = "procEmi_7=1"
            PrintLine(1, TAB(0), varDados)

            varDados = "verProc_8=" & CInt(varVersaoEsocial)
            PrintLine(1, TAB(0), varDados)

            varDados = "tpInsc_10=" & CInt(varTpInsc)
            PrintLine(1, TAB(0), varDados)

            ' This value is either the 8-character CNPJ root or the full CNPJ, depending on the
            ' legal-nature match made earlier.
            varDados = "nrInsc_11=" & varNrInsc
            PrintLine(1, TAB(0), varDados)

            varDados = "cpfTrab_13=" & varCpf
            PrintLine(1, TAB(0), varDados)

            varDados = "nmTrab_15=" & varNome
            PrintLine(1, TAB(0), varDados)

            varDados = "sexo_16=" & varSexo
            PrintLine(1, TAB(0), varDados)

            varDados = "racaCor_17=" & varRaca
            PrintLine(1, TAB(0), varDados)

            varDados = "estCiv_18=" & varEstadoCivil
            PrintLine(1, TAB(0), varDados)

            varDados = "grauInstr_19=" & varGrauInstrucao
            PrintLine(1, TAB(0), varDados)

            varDados = "dtNascto_23=" & varDataNascimento
            PrintLine(1, TAB(0), varDados)

            varDados = "paisNascto_26=" & varNaturalidade
            PrintLine(1, TAB(0), varDados)

            varDados = "paisNac_27=" & varNacionalidade
            PrintLine(1, TAB(0), varDados)

            varDados = "tpLograd_61=" & varTpLograd
            PrintLine(1, TAB(0), varDados)

            varDados = "dscLograd_62=" & varDescLograd
            PrintLine(1, TAB(0), varDados)

            varDados = "nrLograd_63=" & varNumLograd
            PrintLine(1, TAB(0), varDados)

            ' The complement line is left out entirely when the value is empty, rather than
            ' written with a blank value.
            If varComplemento <> String.Empty Then
                varDados = "complemento_64=" & varComplemento
                PrintLine(1, TAB(0), varDados)
            End If

            If varBairro <> String.Empty Then
                varDados = "bairro_65=" & varBairro
                PrintLine(1, TAB(0), varDados)
            End If

            varDados = "cep_66=" & varCep
            PrintLine(1, TAB(0), varDados)

            varDados = "codMunic_67=" & varCodMunic
            PrintLine(1, TAB(0), varDados)

            varDados = "uf_68=" & varUf
            PrintLine(1, TAB(0), varDados)

            ' incTrab is computed in SQL: a null or zero deficiente value gives 'N', and any other
            ' value gives 'S'. Each dependent row produces one block between INCLUIRDEPENDENTE_91
            ' and SALVARDEPENDENTE_91. When there are no rows, no block is written.
            varSql = "Select tpDep, nome As nmDep, data_nascimento As dtNascto, cpf As cpfDep, depIRRF, depSF, "
            varSql = varSql & "Case When Ifnull(deficiente,0) = 0 Then 'N' Else 'S' End As incTrab "
            varSql = varSql & "From " & classPrincipal.mySqlDataBase & ".`colaborador_filho` "
            varSql = varSql & "Where id_colaborador = " & vIdColaborador
            If classMySQL.Consultar(varSql, rs, True, True) Then
                Do While Not rs.EOF
                    varDados = "INCLUIRDEPENDENTE_91"
                    PrintLine(1, TAB(0), varDados)

                    ' The dependent type is padded to two characters, so "3" becomes "03".
                    varDados = "tpDep_92=" & rs.Fields("tpDep").Value.ToString.Trim.PadLeft(2, "0")
                    PrintLine(1, TAB(0), varDados)

                    varDados = "nmDep_93=" & rs.Fields("nmDep").Value.ToString.Trim
                    PrintLine(1, TAB(0), varDados)

                    ' The dependent's birth date is parsed the same way as the employee's: the
                    ' first 10 characters go through CDate. A null date raises an exception into
                    ' the outer Catch.
                    varDados = "dtNascto_251=" & Format(CDate(Mid(rs.Fields("dtNascto").Value.ToString.Trim, 1, 10)), "yyyy-MM-dd")
                    PrintLine(1, TAB(0), varDados)

                    varDados = "cpfDep_95=" & rs.Fields("cpfDep").Value.ToString.Trim
                    PrintLine(1, TAB(0), varDados)

                    varDados = "depIRRF_96=" & rs.Fields("depIRRF").Value.ToString.Trim
                    PrintLine(1, TAB(0), varDados)

                    varDados = "depSF_97=" & rs.Fields("depSF").Value.ToString.Trim
                    PrintLine(1, TAB(0), varDados)

                    varDados = "incTrab_99=" & rs.Fields("incTrab").Value.ToString.Trim
                    PrintLine(1, TAB(0), varDados)

                    varDados = "SALVARDEPENDENTE_91"
                    PrintLine(1, TAB(0), varDados)

                    rs.MoveNext()
                Loop
            End If
            If Not rs Is Nothing Then
                rs.Close()
            End If

            varDados = "matricula_108=" & varMatriculaTrabalhador
            PrintLine(1, TAB(0), varDados)

            varDados = "tpRegTrab_109=" & varTpRegTrab
            PrintLine(1, TAB(0), varDados)

            varDados = "tpRegPrev_110=" & varTpRegPrev
            PrintLine(1, TAB(0), varDados)

            ' Admissions dated before the cutoff are flagged cadIni "S".
            If CDate(varDtAdmissao) < varInicioObrigatoriedade Then
                varCadIni = "S"
            End If
            varDados = "cadIni_197=" & varCadIni
            PrintLine(1, TAB(0), varDados)

            ' varTpRegTrab holds "1" and is compared with 1 through conversion, so this admission
            ' block is written.
            If varTpRegTrab = 1 Then
                varDados = "dtAdm_114=" & varDtAdmissao
                PrintLine(1, TAB(0), varDados)

                varDados = "tpAdmissao_115=" & varTpAdmissao
                PrintLine(1, TAB(0), varDados)

                varDados = "indAdmissao_116=" & varIndAdmissao
                PrintLine(1, TAB(0), varDados)

                varDados = "tpRegJor_117=" & varTpRegJor
                PrintLine(1, TAB(0), varDados)

                varDados = "natAtividade_118=" & varNatAtividade
                PrintLine(1, TAB(0), varDados)

                ' dtBase_119 is written only when the CBO start text yielded a month.
                If varDtBase <> String.Empty Then
                    varDados = "dtBase_119=" & varDtBase
                    PrintLine(1, TAB(0), varDados)
                End If

                varDados = "cnpjSindCategProf_120=" & varCnpjSind
                PrintLine(1, TAB(0), varDados)

                ' The stored admission text is parsed again and reformatted as yyyy-MM-dd.
                varDados = "dtOpcFGTS_123=" & Format(CDate(varDtOpcFGTS), "yyyy-MM-dd")
                PrintLine(1, TAB(0), varDados)
            End If

            varDados = "nmCargo_225=" & varNmCargo
            PrintLine(1, TAB(0), varDados)

            varDados = "CBOCargo_226=" & varCbOCargo
            PrintLine(1, TAB(0), varDados)

            varDados = "dtIngrCargo_227="
            PrintLine(1, TAB(0), varDados)

            varDados = "codCateg_151=" & varCodCateg
            PrintLine(1, TAB(0), varDados)

            ' The salary is formatted with two decimals, then dots are removed and commas are
            ' turned into dots. With a culture that uses dot grouping and a comma decimal
            ' separator, 1234.5 becomes "1.234,50", then "1234,50", then "1234.50".
            varDados = "vrSalFx_155=" & Replace(Replace(Format(CDec(varVrSalFx), "#,###,##0.00"), ".", ""), ",", ".").ToString
            PrintLine(1, TAB(0), varDados)

            varDados = "undSalFixo_156=" & varUndSalFixo
            PrintLine(1, TAB(0), varDados)

            varDados = "tpContr_159=" & varTpContr
            PrintLine(1, TAB(0), varDados)

            varDados = "tpInsc_231=" & varTpInscLocTrab
            PrintLine(1, TAB(0), varDados)

            ' The full CNPJ from DesFormatar is written here, even when nrInsc_11 holds only the
            ' root.
            varDados = "nrInsc_232=" & varNrInscLocTrab
            PrintLine(1, TAB(0), varDados)

            varDados = "qtdHrsSem_176=" & varQtdHrSem
            PrintLine(1, TAB(0), varDados)

            varDados = "tpJornada_177=" & varTpJornada
            PrintLine(1, TAB(0), varDados)

            varDados = "tmpParc_179=" & varTmpParc
            PrintLine(1, TAB(0), varDados)

            varDados = "horNoturno_241=" & varDescHorario
            PrintLine(1, TAB(0), varDados)

            varDados = "dscJorn_242=" & varDscJorn
            PrintLine(1, TAB(0), varDados)

            varDados = "SALVARS2200"
            PrintLine(1, TAB(0), varDados)

            ' The file must be closed so its content is written to disk before the converter reads
            ' it.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' The component configuration is checked before any conversion is attempted. A failure
            ' stops the method with only the TX2 on disk.
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' The converter receives the TX2 path. The next step addresses the same stem with
            ' ".XML", so it relies on that output name.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Me.NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try


            ' The signing step receives the .XML path. The send step then uses the stem with
            ' "_as.XML", the name this step is expected to produce.
            If tecnospeed_assinar_evento(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' A result of "500" marks a communication failure. Any other result is split at
                ' "|": the text before it is the batch id, and the text after it is stored as
                ' descricao_geracao. For example, "123|ok" gives lote "123" and "ok". When no "|"
                ' is present, InStr returns 0, Mid receives a length of -1 and raises an
                ' exception, which lands in the Catch with the same "500" values.
                varNumRetorno = tecnospeed_enviar_lote_eventos(Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", "_as.XML"), 2)
                If varNumRetorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    varMsgRetorno = "500"
                    varArquivoGerado = "Erro no serviço"
                    varReciboEnvio = ""
                    varLote = ""
                Else
                    varMsgRetorno = "201"
                    varArquivoGerado = Trim(Mid(varNumRetorno, InStr(varNumRetorno, "|") + 1, Len(varNumRetorno)))
                    varReciboEnvio = ""
                    varLote = Trim(Mid(varNumRetorno, 1, InStr(varNumRetorno, "|") - 1))
                End If
            Catch Exp As Exception
                ' Any exception during sending is recorded as code 500 instead of ending the
                ' method, so the failed attempt is still logged below.
                varMsgRetorno = "500"
                varArquivoGerado = "Erro no serviço"
                varReciboEnvio = ""
                varLote = ""
            End Try

            ' The batch is queried only when the send returned an id. The query result replaces
            ' varNumRetorno, and an empty result later counts as a failure.
            If varLote <> String.Empty Then
                varNumRetorno = tecnospeed_consultar_lote_eventos(varLote, "2200", 0)
            End If

            ' The stored directory is the full path of the signed _as.XML file.
            varLinkArquivoRetorno = Diretorio & "\S2200\" & Format(myDataHoje, "ddMMyyyy") & "\" & varIdArquivo & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", "_as.XML")

            ' A row is inserted for every attempt that reaches this point, including failed sends
            ' with code 500. codigo_retorno, descricao_retorno and data_retorno are left NULL.
            varSql = "Insert Into arquivo_esocial_s_2200 ("
            varSql = varSql & "matricula, "
            varSql = varSql & "data_admissao, "
            varSql = varSql & "usuario, "
            varSql = varSql & "data_geracao, "
            varSql = varSql & "diretorio_geracao, "
            varSql = varSql & "nome_arquivo, "
            varSql = varSql & "codigo_geracao, "
            varSql = varSql & "descricao_geracao, "
            varSql = varSql & "codigo_retorno, "
            varSql = varSql & "descricao_retorno, "
            varSql = varSql & "data_envio, "
            varSql = varSql & "data_retorno, "
            varSql = varSql & "protocolo_envio "
            varSql = varSql & ", id_lote "
            varSql = varSql & ") Values ( "
            varSql = varSql & "'" & varMatriculaTrabalhador & "', "
            varSql = varSql & "'" & Format(CDate(varDtAdmissao), "yyyy-MM-dd") & "', "
            ' Backslashes and single quotes are doubled so the text fits inside MySQL string
            ' literals. The stored path, description, receipt and batch id are escaped the same
            ' way.
            varSql = varSql & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            varSql = varSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            varSql = varSql & "'" & Replace(Replace(varLinkArquivoRetorno, "\", "\\"), "'", "''") & "', "
            varSql = varSql & "'" & Me.NomeArquivo & "', "
            varSql = varSql & "'" & varMsgRetorno & "', "
            varSql = varSql & "'" & Replace(Replace(varArquivoGerado, "\", "\\"), "'", "''") & "', "
            varSql = varSql & "NULL, "
            varSql = varSql & "NULL, "
            varSql = varSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            varSql = varSql & "NULL, "
            If varReciboEnvio <> "." Then
                varSql = varSql & "'" & Replace(Replace(varReciboEnvio, "\", "\\"), "'", "''") & "' "
            Else
                varSql = varSql & "NULL "
            End If
            ' On a failed send the batch id is empty, so it is stored as an empty string, not
            ' NULL.
            varSql = varSql & ", '" & Replace(Replace(varLote, "\", "\\"), "'", "''") & "' "
            varSql = varSql & ") "

            ' An insert failure stops the method and restores the default cursor. The event files
            ' stay on disk.
            If classMySQL.Executar(varSql, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' This links the eventosEsocial row named by vPkey to the file id and to event 2200.
            ' vPkey is escaped like the other text values.
            varSql = "Update eventosEsocial SET id_arquivo_esocial = '" & varIdArquivo & "', evento_arquivo_esocial = '2200' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            If classMySQL.Executar(varSql, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Both database writes have already happened, whatever the outcome. A send failure or
            ' an empty batch query result returns False. Only code "201" with a non-empty result
            ' shows the success message and reaches Return True.
            If varMsgRetorno = "500" Or varNumRetorno = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                If varMsgRetorno <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                Else
                    MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                End If
            End If

            Return True

        Catch ex As Exception
            ' Any exception ends here, including bad dates, failed CInt conversions and file I/O
            ' errors. File number 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
