''' <summary>What the tests need of the database: run SQL, read one value, empty the tables a test fills.</summary>
Public Module Banco

    Public Sub Exec(ByVal ParamArray comandos() As String)
        For Each comando In comandos
            Assert.True(classMySQL.Executar(comando), classMySQL.UltimoErro & " -- " & comando)
        Next
    End Sub

    Public Function Valor(ByVal sql As String) As Object
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(classMySQL.Consultar(sql, rs), classMySQL.UltimoErro & " -- " & sql)
        Return If(rs.EOF, Nothing, rs.Table.Rows(0)(0))
    End Function

    Public Sub Limpar(ByVal ParamArray tabelas() As String)
        For Each t In tabelas
            Exec("DELETE FROM " & t)
        Next
    End Sub

End Module
