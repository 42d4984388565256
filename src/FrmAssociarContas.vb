''' <summary>The window of Conta Contábil > Associação Conta Contábil x Histórico: it has no controls yet, so it opens empty.</summary>
Public Class FrmAssociarContas
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Associação Conta Contábil x Histórico"
    End Sub

End Class
