''' <summary>The window of Conta Contábil > Cadastro Conta Contábil: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroContaContabil
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cadastro Conta Contábil"
    End Sub

End Class
