''' <summary>The window of Movimentação > Pagamentos > Cálculo Adiantamento: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmAdiantamento
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cálculo Adiantamento"
    End Sub

End Class
