''' <summary>The window of Movimentação > Férias > Médias: it has no controls yet, so it opens empty.</summary>
Public Class FrmConsultaMedias
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Médias"
    End Sub

End Class
