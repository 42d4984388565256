' Reads eSocial event rows from the MySQL schema named by mySqlDataBase and manages work tables in
' that same schema. The two MostrarEvento functions build a SELECT that joins an event table to
' colaborador and adds the company CNPJ, run it through classMySQL.Consultar, and copy the first
' returned row into local string variables. ExisteTabela checks information_schema for a table,
' and CriarTabelaEvento1200 calls it first so the CREATE runs only when that check returns False.
' ExcluirTabela drops a table by name.
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.Funcoes
Imports GemBox.Spreadsheet

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the query succeeds and finds at least one row. An empty result, a
    ''' failed Consultar or an exception leaves the default Boolean False. An exception also shows
    ''' its message in a message box.
    ''' </summary>
    Public Function MostrarEvento2306(ByVal vIdEvento As Long) As Boolean
        Try


            Dim var_strSql As String = String.Empty
            Dim rst As New ADODB.Recordset

            Dim v_cpf As String = String.Empty
            Dim v_matricula As String = String.Empty
            Dim v_data_alteracao As String = String.Empty
            Dim v_descricao_cbo As String = String.Empty
            Dim v_codigo_cargo As String = String.Empty
            Dim v_salario_base As String = String.Empty
            Dim v_pis_pasep As String = String.Empty
            Dim v_estabelecimento As String = String.Empty

            var_strSql = "Select "
            var_strSql &= "c.cpf, "
            var_strSql &= "ev.matricula, "
            var_strSql &= "ev.data_alteracao, "
            var_strSql &= "c.descricao_cbo, "
            var_strSql &= "c.id_cbo as codigo_cargo, "
            var_strSql &= "c.salario_base, "
            var_strSql &= "c.pis_pasep, "
            ' The subquery has Limit 1 and no ORDER BY, so with several empresa rows the CNPJ
            ' comes from whichever row MySQL returns first.
            var_strSql &= "(Select cnpj From " & mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            var_strSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_2306` ev "
            var_strSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The Long id is written inside quotes. For example, 15 becomes Where ev.id = '15',
            ' and MySQL compares it with the numeric column after conversion.
            var_strSql &= "Where ev.id = '" & vIdEvento & "' "

            If classMySQL.Consultar(var_strSql, rst, True, True) Then

                If rst.RecordCount > 0 Then

                    ' IIf evaluates both of its arguments. It yields "" for a DBNull column and
                    ' otherwise the raw value, which is then converted implicitly to String.
                    v_cpf = IIf(IsDBNull(rst.Fields("cpf").Value) = True, "", rst.Fields("cpf").Value)
                    v_matricula = IIf(IsDBNull(rst.Fields("matricula").Value) = True, "", rst.Fields("matricula").Value)
                    v_data_alteracao = IIf(IsDBNull(rst.Fields("data_alteracao").Value) = True, "", rst.Fields("data_alteracao").Value)
                    v_descricao_cbo = IIf(IsDBNull(rst.Fields("descricao_cbo").Value) = True, "", rst.Fields("descricao_cbo").Value)
                    v_codigo_cargo = IIf(IsDBNull(rst.Fields("codigo_cargo").Value) = True, "", rst.Fields("codigo_cargo").Value)
                    v_salario_base = IIf(IsDBNull(rst.Fields("salario_base").Value) = True, "", rst.Fields("salario_base").Value)
                    v_pis_pasep = IIf(IsDBNull(rst.Fields("pis_pasep").Value) = True, "", rst.Fields("pis_pasep").Value)
                    v_estabelecimento = IIf(IsDBNull(rst.Fields("estabelecimento").Value) = True, "", rst.Fields("estabelecimento").Value)

                    ' The recordset is closed on both the found and empty paths. The path where
                    ' Consultar returns False does not close it.
                    rst.Close()
                    MostrarEvento2306 = True
                Else
                    rst.Close()
                    Exit Function
                End If

            Else
                Exit Function
            End If


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Works like MostrarEvento2306 but for a termination event, with the same True/False and
    ''' message-box behaviour.
    ''' </summary>
    Public Function MostrarEvento2399(ByVal vIdEvento As Long) As Boolean
        Try


            Dim var_strSql As String = String.Empty
            Dim rst As New ADODB.Recordset

            Dim v_cpf As String = String.Empty
            Dim v_matricula As String = String.Empty
            Dim v_data_termino As String = String.Empty
            Dim v_rescisao_id As String = String.Empty
            Dim v_evento_id As String = String.Empty
            Dim v_rubrica_id As String = String.Empty
            Dim v_valor As String = String.Empty
            Dim v_pis_pasep As String = String.Empty
            Dim v_estabelecimento As String = String.Empty


            var_strSql = "Select "
            var_strSql &= "c.cpf, "
            var_strSql &= "ev.matricula, "
            var_strSql &= "ev.data_termino, "
            var_strSql &= "r.id As ideDmDev, "
            var_strSql &= "rd.id_evento As codRubr, "
            var_strSql &= "rd.id_rescisao As ideTabRubr, "
            var_strSql &= "rd.valor, "
            var_strSql &= "c.pis_pasep, "
            var_strSql &= "(Select cnpj From " & mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            var_strSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_2399` ev "
            var_strSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' A rescisao row matches only when its collaborator and demission date both equal the
            ' event's matricula and data_termino. An event with no such rescisao yields no rows
            ' and returns False.
            var_strSql &= "Inner Join " & mySqlDataBase & ".`rescisao` r ON ev.matricula = r.id_colaborador and ev.data_termino = r.data_demissao "
            ' Joining rescisao_det can return one row per detail line. Only the first row's values
            ' are read below.
            var_strSql &= "Inner Join " & mySqlDataBase & ".`rescisao_det` rd ON r.id = rd.id_rescisao "
            var_strSql &= "Where ev.id = '" & vIdEvento & "' "

            If classMySQL.Consultar(var_strSql, rst, True, True) Then

                If rst.RecordCount > 0 Then

                    v_cpf = IIf(IsDBNull(rst.Fields("cpf").Value) = True, "", rst.Fields("cpf").Value)
                    v_matricula = IIf(IsDBNull(rst.Fields("matricula").Value) = True, "", rst.Fields("matricula").Value)
                    v_data_termino = IIf(IsDBNull(rst.Fields("data_termino").Value) = True, "", rst.Fields("data_termino").Value)
                    v_rescisao_id = IIf(IsDBNull(rst.Fields("ideDmDev").Value) = True, "", rst.Fields("ideDmDev").Value)
                    ' v_evento_id receives rd.id_evento through the alias codRubr, and the next
                    ' line gives v_rubrica_id rd.id_rescisao through the alias ideTabRubr.
                    v_evento_id = IIf(IsDBNull(rst.Fields("codRubr").Value) = True, "", rst.Fields("codRubr").Value)
                    v_rubrica_id = IIf(IsDBNull(rst.Fields("ideTabRubr").Value) = True, "", rst.Fields("ideTabRubr").Value)
                    v_valor = IIf(IsDBNull(rst.Fields("valor").Value) = True, "", rst.Fields("valor").Value)
                    v_pis_pasep = IIf(IsDBNull(rst.Fields("pis_pasep").Value) = True, "", rst.Fields("pis_pasep").Value)
                    v_estabelecimento = IIf(IsDBNull(rst.Fields("estabelecimento").Value) = True, "", rst.Fields("estabelecimento").Value)

                    rst.Close()
                    MostrarEvento2399 = True
                Else
                    rst.Close()
                    Exit Function
                End If

            Else
                Exit Function
            End If


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Returns True only when information_schema has a row for this name in the current schema. A
    ''' failed query and an exception both give False, the same as a missing table.
    ''' </summary>
    Public Function ExisteTabela(ByVal varNomeTabela)

        Try
            Dim var_strSql As String = String.Empty
            Dim rst As New ADODB.Recordset

            ' Backslashes are doubled before quotes are doubled, so the backslashes added here are
            ' not touched by the second Replace. For example, O'x becomes O''x.
            var_strSql = "Select * From information_schema.tables Where table_name = '" & Replace(Replace(varNomeTabela, "\", "\\"), "'", "''") & "' and table_schema = '" & mySqlDataBase & "' "

            If classMySQL.Consultar(var_strSql, rst, True, True) Then
                If rst.RecordCount = 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The name is concatenated as given, with no existence check. True means only that no
    ''' exception came back from Executar.
    ''' </summary>
    Public Function ExcluirTabela(ByVal varNomeTabela)
        Try
            Dim var_strSql As String = String.Empty

            var_strSql = "Drop table " & varNomeTabela
            classMySQL.Executar(var_strSql, True, True, 0)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True both when the table already existed and when the CREATE ran without an
    ''' exception.
    ''' </summary>
    Public Function CriarTabelaEvento1200(ByVal varNomeTabela)
        Try
            Dim var_strSql As String = String.Empty

            ' If ExisteTabela returned False because of a query error rather than a missing table,
            ' the CREATE is still attempted.
            If Not ExisteTabela(varNomeTabela) Then

                var_strSql = " CREATE TABLE " & varNomeTabela & " ("
                var_strSql &= "matricula_colaborador varchar(50), "
                var_strSql &= "nome varchar(100), "
                var_strSql &= "competencia varchar(6), "
                var_strSql &= "dtPagto varchar(10), "
                ' double(10,2) stores up to ten digits, two of them after the decimal point, so
                ' values up to 99999999.99 fit.
                var_strSql &= "salario_base double(10,2), "
                var_strSql &= "id_evento int, "
                var_strSql &= "descricao varchar(100), "
                var_strSql &= "valor double(10,2), "
                var_strSql &= "tipo varchar(1), "
                var_strSql &= "dependentes varchar(200)) "
                classMySQL.Executar(var_strSql, True, True, 0)

            End If


            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
