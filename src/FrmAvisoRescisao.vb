''' <summary>The window of Movimentação > Rescisão > Aviso: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmAvisoRescisao
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Aviso de Rescisão"
    End Sub

End Class
