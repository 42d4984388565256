''' <summary>The window of Cadastro > Auxiliares > Cadastros > Sindicato: it has no controls yet, so it opens empty.</summary>
Public Class frmSindicato
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Sindicato"
    End Sub

End Class
