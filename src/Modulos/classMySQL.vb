Imports MySqlConnector

Namespace Global.Modulos

    ''' <summary>
    ''' The program's database layer: one open connection to the database that My.Settings names, so that
    ''' START TRANSACTION, COMMIT and ROLLBACK sent as plain SQL span several calls.
    ''' </summary>
    Public Module classMySQL

        Private conexaoAberta As MySqlConnection

        ''' <summary>The text of the last error, for the caller that needs more than False.</summary>
        Public UltimoErro As String = ""

        Public Function StringConexao() As String
            Dim b As New MySqlConnectionStringBuilder With {
                .Server = Global.folha.NET.My.Settings.Servidor,
                .Port = CUInt(Global.folha.NET.My.Settings.Porta),
                .Database = Global.folha.NET.My.Settings.BancoDados,
                .UserID = Global.folha.NET.My.Settings.UsuarioBanco,
                .Password = Global.folha.NET.My.Settings.SenhaBanco,
                .AllowUserVariables = True,
                .ConvertZeroDateTime = True,
                .TreatTinyAsBoolean = False,
                .CharacterSet = "utf8mb4"}
            Return b.ConnectionString
        End Function

        Public Function Conexao() As MySqlConnection
            If conexaoAberta Is Nothing OrElse conexaoAberta.State <> ConnectionState.Open Then
                conexaoAberta = New MySqlConnection(StringConexao())
                conexaoAberta.Open()
            End If
            Return conexaoAberta
        End Function

        ''' <summary>Runs a query and hands back its rows as a client-side Recordset; False on error.</summary>
        Public Function Consultar(ByVal sql As String, ByRef rs As ADODB.Recordset, Optional ByVal a As Boolean = True, Optional ByVal b As Boolean = True) As Boolean
            Return ConsultarParametros(sql, rs)
        End Function

        ''' <summary>Runs a command; linhas gets the rows it changed. False on error.</summary>
        Public Function Executar(ByVal sql As String, Optional ByVal a As Boolean = True, Optional ByVal b As Boolean = True, Optional ByRef linhas As Integer = 0) As Boolean
            Try
                Using cmd = Comando(sql, {})
                    linhas = cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                Return Falhou(ex, sql)
            End Try
        End Function

        ''' <summary>Consultar for SQL with values: @p0, @p1 ... take the values in their order.</summary>
        Public Function ConsultarParametros(ByVal sql As String, ByRef rs As ADODB.Recordset, ByVal ParamArray valores() As Object) As Boolean
            Try
                Dim tabela As New DataTable
                Using cmd = Comando(sql, valores), da As New MySqlDataAdapter(cmd)
                    da.Fill(tabela)
                End Using
                ' A caller's RecordsetClass variable, passed ByRef, gets a RecordsetClass back.
                rs = If(TypeOf rs Is ADODB.RecordsetClass, New ADODB.RecordsetClass(tabela), New ADODB.Recordset(tabela))
                Return True
            Catch ex As Exception
                Return Falhou(ex, sql)
            End Try
        End Function

        ''' <summary>Executar for SQL with values: @p0, @p1 ... take the values in their order.</summary>
        Public Function ExecutarParametros(ByVal sql As String, ByVal ParamArray valores() As Object) As Boolean
            Try
                Using cmd = Comando(sql, valores)
                    cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                Return Falhou(ex, sql)
            End Try
        End Function

        Private Function Comando(ByVal sql As String, ByVal valores() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, Conexao())
            For i As Integer = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Function Falhou(ex As Exception, sql As String) As Boolean
            UltimoErro = ex.Message
            Console.Error.WriteLine("classMySQL: " & ex.Message & " -- " & sql)
            Return False
        End Function

    End Module

End Namespace
