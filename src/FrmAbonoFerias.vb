''' <summary>The window of Movimentação > Férias > Abono: it has no controls yet, so it opens empty.</summary>
Public Class FrmAbonoFerias
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Abono de Férias"
    End Sub

End Class
