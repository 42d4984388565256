''' <summary>The window of Relógio > Banco de Horas: it has no controls yet, so it opens empty.</summary>
Public Class FrmRelogioBancoHoras
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Banco de Horas"
    End Sub

End Class
