''' <summary>The window of Movimentação > Férias > Aviso: it has no controls yet, so it opens empty.</summary>
Public Class FrmAvisoFerias
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Aviso de Férias"
    End Sub

End Class
