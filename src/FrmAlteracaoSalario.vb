''' <summary>The window of Movimentação > Reajustes > Reajuste Salário: it has no controls yet, so it opens empty.</summary>
Public Class FrmAlteracaoSalario
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Reajuste Salário"
    End Sub

End Class
