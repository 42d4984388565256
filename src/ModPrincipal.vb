''' <summary>Helpers the program shares: ids, the company, the eSocial status of a new event.</summary>
Public Module ModPrincipal

    ''' <summary>The status of an eSocial event that is queued and not yet sent.</summary>
    Public Const eSocialPendenteEnvio As String = "PendenteEnvio"

    Public Function GetGUID() As String
        Return Guid.NewGuid().ToString().ToUpper()
    End Function

    ''' <summary>The id of the company the program runs for: the first row of empresa.</summary>
    Public Function getEmpresa() As Integer
        Dim rs As ADODB.Recordset = Nothing
        If Modulos.classMySQL.Consultar("SELECT IFNULL(MIN(id), 1) AS id FROM empresa", rs) Then Return CInt(rs.Fields("id").Value)
        Return 1
    End Function

    ''' <summary>The id of the newest row of a table, such as the one just inserted.</summary>
    Public Function getLastInsertID(ByVal tabela As String) As Long
        Dim rs As ADODB.Recordset = Nothing
        If Modulos.classMySQL.Consultar("SELECT IFNULL(MAX(id), 0) AS id FROM `" & tabela & "`", rs) Then Return CLng(rs.Fields("id").Value)
        Return 0
    End Function

    ''' <summary>Cuts a value to a number of decimals without rounding: Truncate(2.789, 2) = 2.78.</summary>
    Public Function Truncate(ByVal valor As Double, ByVal casas As Integer) As Double
        Dim fator As Double = Math.Pow(10, casas)
        Return Math.Truncate(CDec(valor) * CDec(fator)) / fator
    End Function

End Module
