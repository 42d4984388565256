' Checks a CPF's two check digits, reads a state's abbreviation from the estado table through
' Modulos.classMySQL, and sends keystrokes in both title fields to SomenteInteger. Calc_CPF is
' Shared, and the lookup returns its result through a ByRef argument.
Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class frmCadastroColaborador
    Inherits System.Windows.Forms.Form

#Region "Função"

    ''' <summary>
    ''' Função Calc_CPF => Recebe o CPF para ser Confirmado 
    ''' </summary>
    ''' <remarks>Funçao para verificar se C.P.F é valido</remarks>
    Public Shared Function Calc_CPF(ByVal valor As String) As Boolean
        Dim Dig_10, Dig_11, peso, i As Integer
        peso = 10
        ' Weights run from 10 down to 2 over the first nine digits, and the second loop runs from
        ' 11 down to 2 over ten digits, which includes the first check digit.
        For i = 1 To 9
            Dig_10 += Val(Mid$(valor, i, 1)) * peso
            peso -= 1
        Next
        peso = 11
        For i = 1 To 10
            Dig_11 += Val(Mid$(valor, i, 1)) * peso
            peso -= 1
        Next
        ' Each expected digit is the sum times 10 modulo 11, and a result of 10 counts as 0.
        Dig_10 = Dig_10 * 10 Mod 11
        Dig_11 = Dig_11 * 10 Mod 11
        If Dig_10 = 10 Then Dig_10 = 0
        If Dig_11 = 10 Then Dig_11 = 0
        Calc_CPF = True
        If Val(Mid$(valor, 10, 1)) <> Dig_10 Then Calc_CPF = False
        If Val(Mid$(valor, 11, 1)) <> Dig_11 Then Calc_CPF = False
        ' Eleven 1s pass the digit checks, so any string made of one repeated character is
        ' rejected here.
        If String.IsNullOrEmpty(valor) OrElse valor = New String(valor.Chars(0), valor.Length) Then Calc_CPF = False
    End Function

#End Region

#Region "Procedimento"

    ''' <summary>
    ''' Buscar Estado => Busca e retorna a sigla do estado do colaborador
    ''' </summary>
    Private Sub buscarEstado(ByVal id_estado As Integer, ByRef siglaEstado As String)

        Dim mSQL As String = "SELECT * FROM `estado` WHERE `codigo_estado`=" & id_estado

        Dim rsConsulta As New ADODB.Recordset

        If Modulos.classMySQL.Consultar(mSQL, rsConsulta, True, True) Then
            With rsConsulta

                ' If the query fails or finds no row, siglaEstado keeps the value it came in with.
                If .RecordCount > 0 Then
                    ' Single quotes are doubled so the abbreviation can be embedded in SQL text.
                    siglaEstado = Replace(.Fields("sigla").Value, "'", "''") & ""
                End If

                .Close()

            End With
        End If

    End Sub

#End Region

#Region "Eventos"

    Private Sub txtZonaTitulo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZonaTitulo.KeyPress
        SomenteInteger(e.KeyChar, txtZonaTitulo, False)
    End Sub

    Private Sub txtSecaoTitulo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSecaoTitulo.KeyPress
        SomenteInteger(e.KeyChar, txtSecaoTitulo, False)
    End Sub

#End Region

End Class
