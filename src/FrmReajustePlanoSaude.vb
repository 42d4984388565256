''' <summary>The window of Movimentação > Reajustes > Reajuste Assistência Médica: it has no controls yet, so it opens empty.</summary>
Public Class FrmReajustePlanoSaude
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Reajuste Assistência Médica"
    End Sub

End Class
