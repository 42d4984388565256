''' <summary>The window of Relógio > Rastreamento das Operações: it has no controls yet, so it opens empty.</summary>
Public Class FrmRastreamentoPonto
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Rastreamento das Operações"
    End Sub

End Class
