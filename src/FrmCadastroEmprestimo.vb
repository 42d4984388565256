''' <summary>The window of Cadastro > Auxiliares > Emprestimo: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroEmprestimo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Empréstimo"
    End Sub

End Class
