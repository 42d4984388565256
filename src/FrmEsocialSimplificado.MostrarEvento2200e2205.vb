' Two functions that each load one eSocial event row by its id from a MySQL schema named by
' classPrincipal.mySqlDataBase: S-2200 through MostrarEvento2200 and S-2205 through
' MostrarEvento2205. Each joins the event row to the collaborator and lookup tables and reads the
' columns into local strings, turning database nulls into empty strings. Each returns True only
' when classMySQL.Consultar reports success and the recordset holds a row. The two functions share
' no state besides the schema name and the query helper, so they can be called in any order. Each
' opens and closes its own recordset.
Imports Modulos
Imports ADODB

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the Boolean default False unless a row is read completely, because the result is
    ''' only assigned True at the end of the row-reading branch.
    ''' </summary>
    Public Function MostrarEvento2200(vIdEvento As Long) As Boolean
        ' Declared outside the Try so that the Finally block can still reach it and close it after
        ' an exception.
        Dim rs As New ADODB.Recordset
        Try
            Dim vSql As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vNome As String = String.Empty
            Dim vPisPasep As String = String.Empty
            Dim vDataAdmissao As String = String.Empty
            Dim vDataNascimento As String = String.Empty
            Dim vNomeMae As String = String.Empty
            Dim vNomePai As String = String.Empty
            Dim vSexo As String = String.Empty
            Dim vRaca As String = String.Empty
            Dim vEstadoCivil As String = String.Empty
            Dim vGrauInstrucao As String = String.Empty
            Dim vTipoLogradouro As String = String.Empty
            Dim vLogradouro As String = String.Empty
            Dim vNumero As String = String.Empty
            Dim vComplemento As String = String.Empty
            Dim vBairro As String = String.Empty
            Dim vSiglaEstado As String = String.Empty
            Dim vMunicipio As String = String.Empty
            Dim vCep As String = String.Empty
            Dim vDeficiencia As String = String.Empty
            Dim vCbo As String = String.Empty
            Dim vEstabelecimento As String = String.Empty
            Dim vSindicato As String = String.Empty
            Dim vSalario As String = String.Empty

            ' The query is built as one string; each fragment ends in a space or comma so that the
            ' concatenated pieces stay separate SQL tokens.
            vSql = "Select "
            vSql &= "c.matricula, "
            vSql &= "c.nome, "
            vSql &= "c.pis_pasep, "
            vSql &= "c.data_admissao, "
            vSql &= "c.data_nascimento, "
            vSql &= "c.nome_mae, "
            vSql &= "c.nome_pai, "
            vSql &= "c.sexo, "
            vSql &= "r.descricao as raca, "
            vSql &= "c.estado_civil, "
            vSql &= "g.descricao as grau_instrucao, "
            ' The alias "logradouro" carries the street-type description from tipologradouro,
            ' while the collaborator's own street text is aliased "desc_logradouro"; the reads
            ' below depend on this pairing.
            vSql &= "l.descricao as logradouro, "
            vSql &= "c.logradouro as desc_logradouro, "
            vSql &= "c.numero, "
            vSql &= "c.complemento, "
            vSql &= "c.bairro, "
            vSql &= "e.sigla, "
            vSql &= "c.descricao_municipio, "
            vSql &= "c.cep, "
            vSql &= "d.descricao as deficiencia, "
            vSql &= "cbo.descricao as cargo, "
            ' The scalar subquery takes a single razao_social from empresa, independent of the
            ' collaborator. If empresa has no rows, it yields NULL, which the read below turns
            ' into an empty string.
            vSql &= "(Select razao_social From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) as estabelecimento, "
            vSql &= "s.cnpj_formatado as sindicato_inscricao, "
            vSql &= "c.salario_base as salario "
            vSql &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2200` ev "
            ' The event's matricula column is matched against the collaborator id, not the
            ' collaborator's own matricula column; the selected c.matricula comes from the
            ' collaborator row.
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' Every lookup here is an Inner Join. A collaborator missing a matching race,
            ' schooling, street type, state, disability, CBO or union row produces no result row,
            ' so the function returns False even though the event exists.
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`raca` r ON c.id_raca = r.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`grau_instrucao` g ON c.id_grau_instrucao = g.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`tipologradouro` l ON c.codtipologradouro = l.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`estado` e ON c.id_estado = e.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`deficiencia` d ON c.id_deficiencia = d.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`cbo` cbo ON c.id_cbo = cbo.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`sindicato` s ON c.id_sindicato = s.id "
            ' The Long id is written inside quotes. For example, 15 yields "Where ev.id = '15' ".
            vSql &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(vSql, rs, True, True) Then
                ' No rows means either no event with this id or a failed inner join; both leave
                ' the result False with no message.
                If rs.RecordCount > 0 Then
                    ' IIf evaluates both branches, so Value is read twice. A DBNull becomes "",
                    ' and any other value is implicitly converted to String on assignment; dates
                    ' and numbers therefore take their default string form.
                    vMatricula = IIf(IsDBNull(rs.Fields("matricula").Value), "", rs.Fields("matricula").Value)
                    vNome = IIf(IsDBNull(rs.Fields("nome").Value), "", rs.Fields("nome").Value)
                    vPisPasep = IIf(IsDBNull(rs.Fields("pis_pasep").Value), "", rs.Fields("pis_pasep").Value)
                    vDataAdmissao = IIf(IsDBNull(rs.Fields("data_admissao").Value), "", rs.Fields("data_admissao").Value)
                    vDataNascimento = IIf(IsDBNull(rs.Fields("data_nascimento").Value), "", rs.Fields("data_nascimento").Value)
                    vNomeMae = IIf(IsDBNull(rs.Fields("nome_mae").Value), "", rs.Fields("nome_mae").Value)
                    vNomePai = IIf(IsDBNull(rs.Fields("nome_pai").Value), "", rs.Fields("nome_pai").Value)
                    vSexo = IIf(IsDBNull(rs.Fields("sexo").Value), "", rs.Fields("sexo").Value)
                    vRaca = IIf(IsDBNull(rs.Fields("raca").Value), "", rs.Fields("raca").Value)
                    vEstadoCivil = IIf(IsDBNull(rs.Fields("estado_civil").Value), "", rs.Fields("estado_civil").Value)
                    vGrauInstrucao = IIf(IsDBNull(rs.Fields("grau_instrucao").Value), "", rs.Fields("grau_instrucao").Value)
                    ' Reads the street-type description into vTipoLogradouro; see the aliases in
                    ' the select list.
                    vTipoLogradouro = IIf(IsDBNull(rs.Fields("logradouro").Value), "", rs.Fields("logradouro").Value)
                    vLogradouro = IIf(IsDBNull(rs.Fields("desc_logradouro").Value), "", rs.Fields("desc_logradouro").Value)
                    vNumero = IIf(IsDBNull(rs.Fields("numero").Value), "", rs.Fields("numero").Value)
                    vComplemento = IIf(IsDBNull(rs.Fields("complemento").Value), "", rs.Fields("complemento").Value)
                    vBairro = IIf(IsDBNull(rs.Fields("bairro").Value), "", rs.Fields("bairro").Value)
                    vSiglaEstado = IIf(IsDBNull(rs.Fields("sigla").Value), "", rs.Fields("sigla").Value)
                    vMunicipio = IIf(IsDBNull(rs.Fields("descricao_municipio").Value), "", rs.Fields("descricao_municipio").Value)
                    vCep = IIf(IsDBNull(rs.Fields("cep").Value), "", rs.Fields("cep").Value)
                    vDeficiencia = IIf(IsDBNull(rs.Fields("deficiencia").Value), "", rs.Fields("deficiencia").Value)
                    vCbo = IIf(IsDBNull(rs.Fields("cargo").Value), "", rs.Fields("cargo").Value)
                    vEstabelecimento = IIf(IsDBNull(rs.Fields("estabelecimento").Value), "", rs.Fields("estabelecimento").Value)
                    vSindicato = IIf(IsDBNull(rs.Fields("sindicato_inscricao").Value), "", rs.Fields("sindicato_inscricao").Value)
                    vSalario = IIf(IsDBNull(rs.Fields("salario").Value), "", rs.Fields("salario").Value)

                    ' Reached only after all fields are read, so an exception in any read skips
                    ' this and leaves False.
                    MostrarEvento2200 = True
                Else

                End If
            Else

            End If
        Catch ex As Exception
            ' Errors from building the query, from Consultar or from a field read are shown to the
            ' user as a critical message box instead of being rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Runs on every path, including a failed query or an exception. Close on an already
            ' closed ADO Recordset raises an error, so the state is checked first.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as MostrarEvento2200: False by default, True only after a row is
    ''' found and fully read, with errors shown in a message box.
    ''' </summary>
    Public Function MostrarEvento2205(vIdEvento As Long) As Boolean
        Dim rs As New ADODB.Recordset
        Try
            Dim vSql As String = String.Empty
            Dim vDataAlteracao As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vNome As String = String.Empty
            Dim vSexo As String = String.Empty
            Dim vRaca As String = String.Empty
            Dim vEstadoCivil As String = String.Empty
            Dim vGrauInstrucao As String = String.Empty
            Dim vDataNascimento As String = String.Empty
            Dim vPisPasep As String = String.Empty
            Dim vCarteiraTrabalho As String = String.Empty
            Dim vSerie As String = String.Empty
            Dim vCnh As String = String.Empty
            Dim vCategoria As String = String.Empty
            Dim vRg As String = String.Empty
            Dim vDataEmissaoRg As String = String.Empty
            Dim vSiglaEstado As String = String.Empty
            Dim vNumeroTitulo As String = String.Empty
            Dim vZonaTitulo As String = String.Empty
            Dim vSecaoTitulo As String = String.Empty

            vSql = "Select "
            vSql &= "ev.data_alteracao, "
            ' Unlike S-2200, the change date and matricula come from the event row itself. Here
            ' matricula is the value that is joined to the collaborator id.
            vSql &= "ev.matricula, "
            vSql &= "c.nome, "
            vSql &= "c.sexo, "
            vSql &= "r.descricao as raca, "
            vSql &= "c.estado_civil, "
            vSql &= "g.descricao as grau_instrucao, "
            vSql &= "c.data_nascimento, "
            vSql &= "c.pis_pasep, "
            vSql &= "c.carteira_trabalho, "
            vSql &= "c.serie, "
            vSql &= "c.cnh, "
            vSql &= "c.categoria, "
            vSql &= "c.rg, "
            vSql &= "c.data_emissao_rg, "
            vSql &= "e.sigla, "
            vSql &= "c.numero_titulo, "
            vSql &= "c.zona_titulo, "
            vSql &= "c.secao_titulo "
            vSql &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2205` ev "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`raca` r ON c.id_raca = r.id "
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`grau_instrucao` g ON c.id_grau_instrucao = g.id "
            ' The state is joined on id_estado_rg, so sigla here is the state tied to the RG
            ' document, not the address state used in S-2200.
            vSql &= "Inner Join " & classPrincipal.mySqlDataBase & ".`estado` e ON c.id_estado_rg = e.id "
            ' Uses the same quoted-id filter as S-2200. For example, 7 yields "Where ev.id = '7'
            ' ".
            vSql &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(vSql, rs, True, True) Then
                ' As in S-2200, any missing race, schooling or RG-state lookup row makes the inner
                ' joins return nothing, and the function returns False.
                If rs.RecordCount > 0 Then
                    ' The same null-to-empty pattern is used for every column, so a missing
                    ' document number, CNH category or voter-title field becomes "" rather than
                    ' raising an error.
                    vDataAlteracao = IIf(IsDBNull(rs.Fields("data_alteracao").Value), "", rs.Fields("data_alteracao").Value)
                    vMatricula = IIf(IsDBNull(rs.Fields("matricula").Value), "", rs.Fields("matricula").Value)
                    vNome = IIf(IsDBNull(rs.Fields("nome").Value), "", rs.Fields("nome").Value)
                    vSexo = IIf(IsDBNull(rs.Fields("sexo").Value), "", rs.Fields("sexo").Value)
                    vRaca = IIf(IsDBNull(rs.Fields("raca").Value), "", rs.Fields("raca").Value)
                    vEstadoCivil = IIf(IsDBNull(rs.Fields("estado_civil").Value), "", rs.Fields("estado_civil").Value)
                    vGrauInstrucao = IIf(IsDBNull(rs.Fields("grau_instrucao").Value), "", rs.Fields("grau_instrucao").Value)
                    vDataNascimento = IIf(IsDBNull(rs.Fields("data_nascimento").Value), "", rs.Fields("data_nascimento").Value)
                    vPisPasep = IIf(IsDBNull(rs.Fields("pis_pasep").Value), "", rs.Fields("pis_pasep").Value)
                    vCarteiraTrabalho = IIf(IsDBNull(rs.Fields("carteira_trabalho").Value), "", rs.Fields("carteira_trabalho").Value)
                    vSerie = IIf(IsDBNull(rs.Fields("serie").Value), "", rs.Fields("serie").Value)
                    vCnh = IIf(IsDBNull(rs.Fields("cnh").Value), "", rs.Fields("cnh").Value)
                    vCategoria = IIf(IsDBNull(rs.Fields("categoria").Value), "", rs.Fields("categoria").Value)
                    vRg = IIf(IsDBNull(rs.Fields("rg").Value), "", rs.Fields("rg").Value)
                    vDataEmissaoRg = IIf(IsDBNull(rs.Fields("data_emissao_rg").Value), "", rs.Fields("data_emissao_rg").Value)
                    vSiglaEstado = IIf(IsDBNull(rs.Fields("sigla").Value), "", rs.Fields("sigla").Value)
                    vNumeroTitulo = IIf(IsDBNull(rs.Fields("numero_titulo").Value), "", rs.Fields("numero_titulo").Value)
                    vZonaTitulo = IIf(IsDBNull(rs.Fields("zona_titulo").Value), "", rs.Fields("zona_titulo").Value)
                    vSecaoTitulo = IIf(IsDBNull(rs.Fields("secao_titulo").Value), "", rs.Fields("secao_titulo").Value)

                    ' Set only after all nineteen fields are read without an exception.
                    MostrarEvento2205 = True
                Else

                End If
            Else

            End If
        Catch ex As Exception
            ' Shows the exception text as a critical message box and lets the function return its
            ' current value, which is still False.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Closes the recordset on every exit path, and only when it is not already closed.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        End Try
    End Function

End Class
