' Two lookups load the data of one stored eSocial event for display: S-2299 (termination) and
' S-2300 (worker without employment bond). Each builds a MySQL query by concatenation, using
' classPrincipal.mySqlDataBase as the schema prefix, and runs it through classMySQL.Consultar into
' an ADODB recordset. Each then copies the first row's columns into local strings, closes the
' recordset and returns True. If the query fails or finds no row, the function returns False. Any
' exception is shown in a message box and also yields False.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Math
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the S-2299 event with the given id. The event is joined to its collaborator, to the
    ''' termination matched by collaborator and dismissal date, and to that termination's detail
    ''' lines. A Boolean function starts as False, so only the path that reads a row sets True; each
    ''' Exit Function and the Catch leave it False.
    ''' </summary>
    Function MostrarEvento2299(ByVal vIdEvento As Long) As Boolean

        Try

            Dim vSql As String = String.Empty
            Dim vRegAux As New ADODB.Recordset
            Dim vCampo1 As String = String.Empty
            Dim vCampo2 As String = String.Empty
            Dim vCampo3 As String = String.Empty

            ' vCampo1 to vCampo13 receive the first row's columns in SELECT order, with DBNull
            ' turned into an empty string.
            Dim vCampo4 As String = String.Empty
            Dim vCampo5 As String = String.Empty
            Dim vCampo6 As String = String.Empty
            Dim vCampo7 As String = String.Empty
            Dim vCampo8 As String = String.Empty
            Dim vCampo9 As String = String.Empty
            Dim vCampo10 As String = String.Empty

            Dim vCampo11 As String = String.Empty
            Dim vCampo12 As String = String.Empty
            Dim vCampo13 As String = String.Empty

            vSql = "Select "
            vSql += "c.cpf, "
            vSql += "ev.matricula, "
            vSql += "r.mtvDeslig, "
            vSql += "ev.data_desligamento, "
            ' IfNull treats a missing aviso_previo_empregador as 0, so null or zero gives 'N' and
            ' any other amount gives 'S'. For example, NULL → 'N', 0 → 'N', 1500.00 → 'S'.
            vSql += "Case When IfNull(r.aviso_previo_empregador, 0) = 0 Then 'N' Else 'S' End As indPagtoAPI, "
            ' rescisao has no alimony columns: they come from the termination's 'Pensão
            ' alimentícia' line, as the S-2299 generator reads them.
            vSql += "(Select id_evento From " & classPrincipal.mySqlDataBase & ".`rescisao_det` Where id_rescisao = r.id And descricao = 'Pensão alimentícia') As pensAlim, "
            ' These two columns are scalar subqueries on the same detail line. If a termination
            ' has more than one 'Pensão alimentícia' line, MySQL rejects the query and the message
            ' box in the Catch shows the error. With no such line, both come back NULL and end up
            ' as empty strings.
            vSql += "(Select quantidade From " & classPrincipal.mySqlDataBase & ".`rescisao_det` Where id_rescisao = r.id And descricao = 'Pensão alimentícia') As percAliment, "
            vSql += "r.id As ideDmDev, "
            ' codRubr, ideTabRubr and valor come from the rescisao_det join, so the result has one
            ' row per detail line of the termination. Only the first row is read below.
            vSql += "rd.id_evento As codRubr, "
            vSql += "rd.id_rescisao As ideTabRubr, "
            vSql += "rd.valor, "
            vSql += "c.pis_pasep, "
            ' Limit 1 without ordering takes whichever empresa row the server returns first, and
            ' repeats it on every result row.
            vSql += "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            vSql += "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2299` ev "
            vSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The termination must match both the collaborator and the event's exact dismissal
            ' date. Otherwise the inner join removes every row, RecordCount is 0 and the function
            ' returns False.
            vSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON ev.matricula = r.id_colaborador and ev.data_desligamento = r.data_demissao "
            vSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao_det` rd ON r.id = rd.id_rescisao "
            ' vIdEvento is a Long, so the quoted text holds only digits, and MySQL compares it
            ' numerically with ev.id.
            vSql += "Where ev.id = '" & vIdEvento & "' "

            ' When Consultar returns False, the recordset is not touched and the function exits
            ' with False.
            If classMySQL.Consultar(vSql, vRegAux, True, True) Then
                If vRegAux.RecordCount > 0 Then
                    ' IIf evaluates both branches, so each field's Value is read even when it is
                    ' DBNull. Assigning the non-null Object to a String uses VB's implicit
                    ' conversion, so dates and numbers become text in the current culture's
                    ' format.
                    vCampo1 = IIf(IsDBNull(vRegAux.Fields("cpf").Value), "", vRegAux.Fields("cpf").Value) 'cpf
                    vCampo2 = IIf(IsDBNull(vRegAux.Fields("matricula").Value), "", vRegAux.Fields("matricula").Value) 'matricula
                    vCampo3 = IIf(IsDBNull(vRegAux.Fields("mtvDeslig").Value), "", vRegAux.Fields("mtvDeslig").Value) 'motivo desligamento
                    vCampo4 = IIf(IsDBNull(vRegAux.Fields("data_desligamento").Value), "", vRegAux.Fields("data_desligamento").Value) 'data desligamento
                    vCampo5 = IIf(IsDBNull(vRegAux.Fields("indPagtoAPI").Value), "", vRegAux.Fields("indPagtoAPI").Value) 'indicativo de pagamento do aviso previo
                    vCampo6 = IIf(IsDBNull(vRegAux.Fields("pensAlim").Value), "", vRegAux.Fields("pensAlim").Value) 'pensAlim
                    vCampo7 = IIf(IsDBNull(vRegAux.Fields("percAliment").Value), "", vRegAux.Fields("percAliment").Value) 'percAliment
                    vCampo8 = IIf(IsDBNull(vRegAux.Fields("ideDmDev").Value), "", vRegAux.Fields("ideDmDev").Value)
                    vCampo9 = IIf(IsDBNull(vRegAux.Fields("codRubr").Value), "", vRegAux.Fields("codRubr").Value)
                    vCampo10 = IIf(IsDBNull(vRegAux.Fields("ideTabRubr").Value), "", vRegAux.Fields("ideTabRubr").Value)
                    vCampo11 = IIf(IsDBNull(vRegAux.Fields("valor").Value), "", vRegAux.Fields("valor").Value)
                    vCampo12 = IIf(IsDBNull(vRegAux.Fields("pis_pasep").Value), "", vRegAux.Fields("pis_pasep").Value)
                    vCampo13 = IIf(IsDBNull(vRegAux.Fields("estabelecimento").Value), "", vRegAux.Fields("estabelecimento").Value)
                    ' The recordset is closed before True is set, and again in the empty-result
                    ' branch below.
                    vRegAux.Close()
                    MostrarEvento2299 = True
                Else
                    vRegAux.Close()
                    ' The query succeeded but matched nothing, for example an unknown id or a
                    ' termination date that does not match.
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' After the message the function returns its default False. A recordset left open by
            ' an exception is not closed here.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Reads the S-2300 event with the given id, together with its collaborator's personal, address
    ''' and occupation data, the children table and the street-type abbreviation. The result rules
    ''' match MostrarEvento2299: True only after a row is read, otherwise False.
    ''' </summary>
    Function MostrarEvento2300(ByVal vIdEvento As Long) As Boolean

        Try

            Dim vSql As String = String.Empty
            Dim vRegAux As New ADODB.Recordset
            ' vCampo1 to vCampo29 hold the first row's 29 columns in SELECT order, with DBNull
            ' turned into an empty string.
            Dim vCampo1 As String = String.Empty
            Dim vCampo2 As String = String.Empty
            Dim vCampo3 As String = String.Empty

            Dim vCampo4 As String = String.Empty
            Dim vCampo5 As String = String.Empty
            Dim vCampo6 As String = String.Empty
            Dim vCampo7 As String = String.Empty
            Dim vCampo8 As String = String.Empty
            Dim vCampo9 As String = String.Empty
            Dim vCampo10 As String = String.Empty

            Dim vCampo11 As String = String.Empty
            Dim vCampo12 As String = String.Empty
            Dim vCampo13 As String = String.Empty
            Dim vCampo14 As String = String.Empty
            Dim vCampo15 As String = String.Empty


            Dim vCampo16 As String = String.Empty
            Dim vCampo17 As String = String.Empty
            Dim vCampo18 As String = String.Empty
            Dim vCampo19 As String = String.Empty
            Dim vCampo20 As String = String.Empty
            Dim vCampo21 As String = String.Empty
            Dim vCampo22 As String = String.Empty

            Dim vCampo23 As String = String.Empty
            Dim vCampo24 As String = String.Empty
            Dim vCampo25 As String = String.Empty
            Dim vCampo26 As String = String.Empty
            Dim vCampo27 As String = String.Empty
            Dim vCampo28 As String = String.Empty
            Dim vCampo29 As String = String.Empty

            vSql = "Select "
            vSql += "c.cpf, "
            vSql += "c.nome, "
            vSql += "c.sexo, "
            vSql += "c.id_raca As raca, "
            vSql += "c.estado_civil, "
            vSql += "c.id_grau_instrucao As grau_instr, "
            vSql += "c.data_nascimento, "
            vSql += "c.id_nacionalidade As pais_nascto, "
            vSql += "c.logradouro, "
            vSql += "c.numero, "
            vSql += "c.complemento, "
            vSql += "c.bairro, "
            vSql += "c.cep, "
            vSql += "c.id_municipio, "
            vSql += "c.descricao_estado As uf, "
            ' Each flag compares the upper-cased description with one fixed word, so case in the
            ' stored text does not matter and at most one of the five flags is 'S'. For example,
            ' 'visual' gives def_visual 'S' and the other four 'N'. A NULL or unmatched
            ' description gives 'N' for all five.
            vSql += "Case When IfNull(Upper(c.descricao_deficiencia),'') = 'FÍSICA' Then 'S' Else 'N' End As def_fisica, "
            vSql += "Case When IfNull(Upper(c.descricao_deficiencia),'') = 'VISUAL' Then 'S' Else 'N' End As def_visual, "
            vSql += "Case When IfNull(Upper(c.descricao_deficiencia),'') = 'AUDITIVA' Then 'S' Else 'N' End As def_auditiva, "
            vSql += "Case When IfNull(Upper(c.descricao_deficiencia),'') = 'MENTAL' Then 'S' Else 'N' End As def_mental, "
            vSql += "Case When IfNull(Upper(c.descricao_deficiencia),'') = 'INTELECTUAL' Then 'S' Else 'N' End As def_intelectual, "
            ' Because of the left join, a collaborator with no children still yields one row, with
            ' id_dependente NULL (read as ""). With several children there is one row per child.
            vSql += "cf.id As id_dependente, "
            vSql += "ev.data_inicio, "
            vSql += "c.descricao_cbo, "
            vSql += "c.id_cbo, "
            vSql += "c.pis_pasep, "
            vSql += "c.nome_mae, "
            vSql += "c.nome_pai, "
            vSql += "tl.sigla As tipo_lograd, "
            ' As in S-2299, the first empresa row returned supplies the CNPJ.
            vSql += "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            vSql += "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2300` ev "
            vSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            vSql += "Left Join " & classPrincipal.mySqlDataBase & ".`colaborador_filho` cf ON c.id = cf.id_colaborador "
            ' This join is inner, so a collaborator whose codTipoLogradouro has no match in
            ' tipoLogradouro produces no rows, and the function returns False.
            vSql += "Inner Join " & classPrincipal.mySqlDataBase & ".`tipoLogradouro` tl ON c.codTipoLogradouro = tl.id "
            vSql += "Where ev.id = '" & vIdEvento & "' "

            ' A False from Consultar exits with False before the recordset is read.
            If classMySQL.Consultar(vSql, vRegAux, True, True) Then
                If vRegAux.RecordCount > 0 Then
                    vCampo1 = IIf(IsDBNull(vRegAux.Fields("cpf").Value), "", vRegAux.Fields("cpf").Value) 'cpf
                    vCampo2 = IIf(IsDBNull(vRegAux.Fields("nome").Value), "", vRegAux.Fields("nome").Value)
                    vCampo3 = IIf(IsDBNull(vRegAux.Fields("sexo").Value), "", vRegAux.Fields("sexo").Value)
                    vCampo4 = IIf(IsDBNull(vRegAux.Fields("raca").Value), "", vRegAux.Fields("raca").Value)
                    vCampo5 = IIf(IsDBNull(vRegAux.Fields("estado_civil").Value), "", vRegAux.Fields("estado_civil").Value)
                    vCampo6 = IIf(IsDBNull(vRegAux.Fields("grau_instr").Value), "", vRegAux.Fields("grau_instr").Value)
                    vCampo7 = IIf(IsDBNull(vRegAux.Fields("data_nascimento").Value), "", vRegAux.Fields("data_nascimento").Value)
                    vCampo8 = IIf(IsDBNull(vRegAux.Fields("pais_nascto").Value), "", vRegAux.Fields("pais_nascto").Value)
                    vCampo9 = IIf(IsDBNull(vRegAux.Fields("logradouro").Value), "", vRegAux.Fields("logradouro").Value)
                    vCampo10 = IIf(IsDBNull(vRegAux.Fields("numero").Value), "", vRegAux.Fields("numero").Value)
                    vCampo11 = IIf(IsDBNull(vRegAux.Fields("complemento").Value), "", vRegAux.Fields("complemento").Value)
                    vCampo12 = IIf(IsDBNull(vRegAux.Fields("bairro").Value), "", vRegAux.Fields("bairro").Value)
                    vCampo13 = IIf(IsDBNull(vRegAux.Fields("cep").Value), "", vRegAux.Fields("cep").Value)
                    vCampo14 = IIf(IsDBNull(vRegAux.Fields("id_municipio").Value), "", vRegAux.Fields("id_municipio").Value)
                    vCampo15 = IIf(IsDBNull(vRegAux.Fields("uf").Value), "", vRegAux.Fields("uf").Value)
                    vCampo16 = IIf(IsDBNull(vRegAux.Fields("def_fisica").Value), "", vRegAux.Fields("def_fisica").Value)
                    vCampo17 = IIf(IsDBNull(vRegAux.Fields("def_visual").Value), "", vRegAux.Fields("def_visual").Value)
                    vCampo18 = IIf(IsDBNull(vRegAux.Fields("def_auditiva").Value), "", vRegAux.Fields("def_auditiva").Value)
                    vCampo19 = IIf(IsDBNull(vRegAux.Fields("def_mental").Value), "", vRegAux.Fields("def_mental").Value)
                    vCampo20 = IIf(IsDBNull(vRegAux.Fields("def_intelectual").Value), "", vRegAux.Fields("def_intelectual").Value)
                    ' Only the first child's id is kept, since no later row is read.
                    vCampo21 = IIf(IsDBNull(vRegAux.Fields("id_dependente").Value), "", vRegAux.Fields("id_dependente").Value)
                    vCampo22 = IIf(IsDBNull(vRegAux.Fields("data_inicio").Value), "", vRegAux.Fields("data_inicio").Value)
                    vCampo23 = IIf(IsDBNull(vRegAux.Fields("descricao_cbo").Value), "", vRegAux.Fields("descricao_cbo").Value)
                    vCampo24 = IIf(IsDBNull(vRegAux.Fields("id_cbo").Value), "", vRegAux.Fields("id_cbo").Value)
                    vCampo25 = IIf(IsDBNull(vRegAux.Fields("pis_pasep").Value), "", vRegAux.Fields("pis_pasep").Value)
                    vCampo26 = IIf(IsDBNull(vRegAux.Fields("nome_mae").Value), "", vRegAux.Fields("nome_mae").Value)
                    vCampo27 = IIf(IsDBNull(vRegAux.Fields("nome_pai").Value), "", vRegAux.Fields("nome_pai").Value)
                    vCampo28 = IIf(IsDBNull(vRegAux.Fields("tipo_lograd").Value), "", vRegAux.Fields("tipo_lograd").Value)
                    vCampo29 = IIf(IsDBNull(vRegAux.Fields("estabelecimento").Value), "", vRegAux.Fields("estabelecimento").Value)
                    ' The recordset is closed before the function reports success.
                    vRegAux.Close()
                    MostrarEvento2300 = True
                Else
                    ' No row: the event id is unknown or an inner join found no match.
                    vRegAux.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' The error text is shown, and the function returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Function

End Class
