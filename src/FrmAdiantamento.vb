''' <summary>The window of Movimentação > Pagamentos > Cálculo Adiantamento: it has no controls yet, so it opens empty.</summary>
Public Class FrmAdiantamento
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cálculo Adiantamento"
    End Sub

End Class
