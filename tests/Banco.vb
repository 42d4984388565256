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

''' <summary>
''' Answers the program's message boxes while a test runs: Mono draws them as forms of its own, so a timer
''' finds each one open, keeps its text and presses the button the test chose (Yes by default).
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Mensagens As New List(Of String)
    Public Resposta As DialogResult = DialogResult.Yes
    Private WithEvents relogio As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal resposta As DialogResult = DialogResult.Yes)
        Me.Resposta = resposta
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Mensagens.Add(f.Text & ": " & f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.DialogResult = Resposta
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
    End Sub

End Class
