''' <summary>The window of Relógio > Banco de Horas: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmRelogioBancoHoras
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Banco de Horas"
    End Sub

End Class
