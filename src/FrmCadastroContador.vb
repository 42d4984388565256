''' <summary>The window of Cadastro > Pessoal > Contador: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroContador
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Contador"
    End Sub

End Class
