''' <summary>The window of Eventos > Cadastro Eventos: the first commit has no screen for it, so it opens empty.</summary>
Public Class frmCadastroEvento
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cadastro Eventos"
    End Sub

End Class
