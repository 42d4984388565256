''' <summary>The window of Movimentação > Consulta Pagamentos: it has no controls yet, so it opens empty.</summary>
Public Class FrmConsultaRecibos
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Consulta Pagamentos"
    End Sub

End Class
