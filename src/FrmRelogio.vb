''' <summary>The window of Relógio > Importação: it has no controls yet, so it opens empty.</summary>
Public Class FrmRelogio
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Importação Relógio"
    End Sub

End Class
