''' <summary>The window of Relógio > Ocorrências Relógio: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmRelogioJustificativaMeses
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Ocorrências Relógio"
    End Sub

End Class
