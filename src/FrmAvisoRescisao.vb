''' <summary>The window of Movimentação > Rescisão > Aviso: it has no controls yet, so it opens empty.</summary>
Public Class FrmAvisoRescisao
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Aviso de Rescisão"
    End Sub

End Class
