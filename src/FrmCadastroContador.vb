''' <summary>The window of Cadastro > Pessoal > Contador: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroContador
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Contador"
    End Sub

End Class
