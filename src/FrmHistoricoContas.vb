''' <summary>The window of Conta Contábil > Histórico Conta: it has no controls yet, so it opens empty.</summary>
Public Class FrmHistoricoContas
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Histórico Conta"
    End Sub

End Class
