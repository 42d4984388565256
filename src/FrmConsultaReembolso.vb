''' <summary>The window of Cadastro > Auxiliares > Plano de Saúde > Consulta Reembolso: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmConsultaReembolso
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Consulta Reembolso"
    End Sub

End Class
