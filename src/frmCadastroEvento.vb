''' <summary>The window of Eventos > Cadastro Eventos: it has no controls yet, so it opens empty.</summary>
Public Class frmCadastroEvento
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cadastro Eventos"
    End Sub

End Class
