''' <summary>The window of Conta Contábil > Cadastro Conta Contábil: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroContaContabil
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cadastro Conta Contábil"
    End Sub

End Class
