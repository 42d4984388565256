''' <summary>The window of Cadastro > Auxiliares > Cadastros > Setores: the first commit has no screen for it, so it opens empty.</summary>
Public Class frmCadastroSetor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Setores"
    End Sub

End Class
