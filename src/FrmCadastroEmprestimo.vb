''' <summary>The window of Cadastro > Auxiliares > Emprestimo: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroEmprestimo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Empréstimo"
    End Sub

End Class
