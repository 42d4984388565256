' Looks up one stored event row by id for each of the tables arquivo_esocial_s_1270, s_1280,
' s_1298, s_1299, s_1300 and s_2190, with one function per table, all built on the same pattern.
' Each function builds a SELECT against the schema named in classPrincipal.mySqlDataBase, runs it
' through classMySQL.Consultar, and copies the returned columns into local strings, turning
' database nulls into empty strings. The Boolean result is True only when the query succeeds and
' returns a row. A failed query, an empty result or an exception all give False. The functions
' share no state, so they can be called in any order.
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    Public Function MostrarEvento1270(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty

            ' A new recordset is created on each call and handed to Consultar to fill; the row and
            ' no-row branches both close it before returning.
            Dim vRs As New ADODB.Recordset
            Dim vTipoInscricao As String = String.Empty
            Dim vNumeroInscricao As String = String.Empty
            Dim vCodigoLotacao As String = String.Empty
            Dim vVrBcCp00 As String = String.Empty
            Dim vVrBcCp15 As String = String.Empty
            Dim vVrBcCp20 As String = String.Empty
            Dim vVrBcCp25 As String = String.Empty
            Dim vVrBcCp13 As String = String.Empty
            Dim vVrBcFgts As String = String.Empty
            Dim vVrDescCP As String = String.Empty

            ' Every piece ends with a comma or a space so the concatenated text forms valid SQL;
            ' only the last column, just before From, has no comma.
            vSQL = "Select "
            vSQL &= "ev.tipo_inscricao, "
            vSQL &= "ev.numero_inscricao, "
            vSQL &= "ev.codigo_lotacao, "
            vSQL &= "ev.vrBcCp00, "
            vSQL &= "ev.vrBcCp15, "
            vSQL &= "ev.vrBcCp20, "
            vSQL &= "ev.vrBcCp25, "
            vSQL &= "ev.vrBcCp13, "
            vSQL &= "ev.vrBcFgts, "
            vSQL &= "ev.vrDescCP "
            ' Qualifying the table with the schema from classPrincipal.mySqlDataBase makes the
            ' query independent of the connection's default database, and the backticks quote the
            ' table name for MySQL.
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1270` ev "
            ' The numeric id is sent as quoted text: vIdEvento 42 becomes Where ev.id = '42', and
            ' MySQL converts it when comparing with the id column. CStr of a Long gives plain
            ' digits with no grouping separators.
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            ' The recordset is read only when Consultar reports success; otherwise the function
            ' exits with its default result of False.
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                ' The fields are read from the current row, which is the first row after opening;
                ' any further rows are never visited.
                If vRs.RecordCount > 0 Then
                    ' IIf evaluates both branches, so the field value is read even when it is
                    ' null. The DBNull test then chooses an empty string, and assigning the Object
                    ' result to a String turns numbers and dates into text.
                    vTipoInscricao = IIf(IsDBNull(vRs.Fields("tipo_inscricao").Value), "", vRs.Fields("tipo_inscricao").Value)
                    vNumeroInscricao = IIf(IsDBNull(vRs.Fields("numero_inscricao").Value), "", vRs.Fields("numero_inscricao").Value)
                    vCodigoLotacao = IIf(IsDBNull(vRs.Fields("codigo_lotacao").Value), "", vRs.Fields("codigo_lotacao").Value)
                    vVrBcCp00 = IIf(IsDBNull(vRs.Fields("vrBcCp00").Value), "", vRs.Fields("vrBcCp00").Value)
                    vVrBcCp15 = IIf(IsDBNull(vRs.Fields("vrBcCp15").Value), "", vRs.Fields("vrBcCp15").Value)
                    vVrBcCp20 = IIf(IsDBNull(vRs.Fields("vrBcCp20").Value), "", vRs.Fields("vrBcCp20").Value)
                    vVrBcCp25 = IIf(IsDBNull(vRs.Fields("vrBcCp25").Value), "", vRs.Fields("vrBcCp25").Value)
                    vVrBcCp13 = IIf(IsDBNull(vRs.Fields("vrBcCp13").Value), "", vRs.Fields("vrBcCp13").Value)
                    vVrBcFgts = IIf(IsDBNull(vRs.Fields("vrBcFgts").Value), "", vRs.Fields("vrBcFgts").Value)
                    vVrDescCP = IIf(IsDBNull(vRs.Fields("vrDescCP").Value), "", vRs.Fields("vrDescCP").Value)

                    vRs.Close()
                    ' Assigning to the function name sets the return value. A Boolean function
                    ' starts as False, and that is what every Exit Function path returns.
                    MostrarEvento1270 = True
                Else
                    ' An empty result still closes the recordset, then returns False.
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' Any error, including a column name missing from the result, is shown in a message
            ' box captioned with the table name, and the function then returns False.
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_1270", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

    Public Function MostrarEvento1280(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset
            Dim vRetificacao As String = String.Empty
            Dim vApuracao As String = String.Empty
            Dim vCompetencia As String = String.Empty

            vSQL = "Select "
            vSQL &= "ev.retificacao, "
            vSQL &= "ev.apuracao, "
            vSQL &= "ev.competencia "
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1280` ev "
            ' Same quoted-id filter as in MostrarEvento1270, here against arquivo_esocial_s_1280.
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    ' Each of the three columns goes through the same null-to-empty-string
                    ' conversion, so a stored null and a stored empty value give the same result
                    ' here.
                    vRetificacao = IIf(IsDBNull(vRs.Fields("retificacao").Value), "", vRs.Fields("retificacao").Value)
                    vApuracao = IIf(IsDBNull(vRs.Fields("apuracao").Value), "", vRs.Fields("apuracao").Value)
                    vCompetencia = IIf(IsDBNull(vRs.Fields("competencia").Value), "", vRs.Fields("competencia").Value)

                    vRs.Close()
                    ' True means the query ran and found a row; it says nothing about whether the
                    ' columns held values.
                    MostrarEvento1280 = True
                Else
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function

            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_1280", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

    Public Function MostrarEvento1298(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset
            Dim vCompetencia As String = String.Empty

            ' Only the competencia column is selected, so a row whose competencia is null still
            ' returns True, with vCompetencia empty.
            vSQL = "Select "
            vSQL &= "ev.competencia "
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1298` ev "
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    vCompetencia = IIf(IsDBNull(vRs.Fields("competencia").Value), "", vRs.Fields("competencia").Value)


                    vRs.Close()
                    MostrarEvento1298 = True
                Else
                    ' No matching id in arquivo_esocial_s_1298 gives False without a message,
                    ' unlike the exception path.
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_1298", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

    Public Function MostrarEvento1299(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset
            Dim vCompetencia As String = String.Empty

            ' Same single-column query as MostrarEvento1298, but against arquivo_esocial_s_1299.
            vSQL = "Select "
            vSQL &= "ev.competencia "
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1299` ev "
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    vCompetencia = IIf(IsDBNull(vRs.Fields("competencia").Value), "", vRs.Fields("competencia").Value)

                    vRs.Close()
                    MostrarEvento1299 = True
                Else
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' The caption names arquivo_esocial_s_1299, so the message box shows which lookup
            ' failed.
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_1299", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

    Public Function MostrarEvento1300(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset
            Dim vCNPJsindical As String = String.Empty
            Dim vTipoContribuicao As String = String.Empty
            Dim vValorContribuicao As String = String.Empty

            vSQL = "Select "
            vSQL &= "ev.cnpj_sindical, "
            vSQL &= "ev.tipo_contribuicao, "
            vSQL &= "ev.valor_contribuicao "
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1300` ev "
            ' Same quoted-id filter, here against arquivo_esocial_s_1300.
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    vCNPJsindical = IIf(IsDBNull(vRs.Fields("cnpj_sindical").Value), "", vRs.Fields("cnpj_sindical").Value)
                    vTipoContribuicao = IIf(IsDBNull(vRs.Fields("tipo_contribuicao").Value), "", vRs.Fields("tipo_contribuicao").Value)
                    ' valor_contribuicao is converted to String on assignment, so a numeric value
                    ' comes back as its text form using the current culture's number format.
                    vValorContribuicao = IIf(IsDBNull(vRs.Fields("valor_contribuicao").Value), "", vRs.Fields("valor_contribuicao").Value)

                    vRs.Close()
                    MostrarEvento1300 = True
                Else
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_1300", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

    Public Function MostrarEvento2190(ByVal vIdEvento As Long) As Boolean
        Try
            Dim vSQL As String = String.Empty
            Dim vRs As New ADODB.Recordset
            Dim vNome As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vCPF As String = String.Empty
            Dim vDataNascimento As String = String.Empty
            Dim vDataAdmissao As String = String.Empty

            ' Five person-level columns are read from arquivo_esocial_s_2190, using the same
            ' build, run and close sequence as the other functions.
            vSQL = "Select "
            vSQL &= "ev.nome, "
            vSQL &= "ev.matricula, "
            vSQL &= "ev.cpf, "
            vSQL &= "ev.data_nascimento, "
            vSQL &= "ev.data_admissao "
            vSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2190` ev "
            vSQL &= "Where ev.id = '" & CStr(vIdEvento) & "' "
            If classMySQL.Consultar(vSQL, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    vNome = IIf(IsDBNull(vRs.Fields("nome").Value), "", vRs.Fields("nome").Value)
                    vMatricula = IIf(IsDBNull(vRs.Fields("matricula").Value), "", vRs.Fields("matricula").Value)
                    vCPF = IIf(IsDBNull(vRs.Fields("cpf").Value), "", vRs.Fields("cpf").Value)
                    ' Date columns are converted to String on assignment, so their text follows
                    ' the current culture's date format, and a null date becomes an empty string.
                    vDataNascimento = IIf(IsDBNull(vRs.Fields("data_nascimento").Value), "", vRs.Fields("data_nascimento").Value)
                    vDataAdmissao = IIf(IsDBNull(vRs.Fields("data_admissao").Value), "", vRs.Fields("data_admissao").Value)

                    vRs.Close()
                    MostrarEvento2190 = True
                Else
                    ' Closing here keeps the no-row path from leaving the recordset open, just as
                    ' on the success path.
                    vRs.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' The exception is caught within this function, so callers see only the False result
            ' and never receive the exception itself.
            System.Windows.Forms.MessageBox.Show(ex.Message, "arquivo_esocial_s_2190", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function

End Class
