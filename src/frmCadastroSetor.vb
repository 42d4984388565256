''' <summary>The window of Cadastro > Auxiliares > Cadastros > Setores: it has no controls yet, so it opens empty.</summary>
Public Class frmCadastroSetor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Setores"
    End Sub

End Class
