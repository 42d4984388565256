''' <summary>The window of Movimentação > Consulta Pagamentos: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmConsultaRecibos
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Consulta Pagamentos"
    End Sub

End Class
