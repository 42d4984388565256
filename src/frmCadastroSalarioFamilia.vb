''' <summary>The window of Cadastro > Auxiliares > Impostos Folhas > Salário Família: the first commit has no screen for it, so it opens empty.</summary>
Public Class frmCadastroSalarioFamilia
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Salário Família"
    End Sub

End Class
