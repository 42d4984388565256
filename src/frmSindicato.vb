''' <summary>The window of Cadastro > Auxiliares > Cadastros > Sindicato: the first commit has no screen for it, so it opens empty.</summary>
Public Class frmSindicato
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Sindicato"
    End Sub

End Class
