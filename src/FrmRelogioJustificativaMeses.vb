''' <summary>The window of Relógio > Ocorrências Relógio: it has no controls yet, so it opens empty.</summary>
Public Class FrmRelogioJustificativaMeses
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Ocorrências Relógio"
    End Sub

End Class
