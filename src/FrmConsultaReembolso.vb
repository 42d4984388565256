''' <summary>The window of Cadastro > Auxiliares > Plano de Saúde > Consulta Reembolso: it has no controls yet, so it opens empty.</summary>
Public Class FrmConsultaReembolso
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Consulta Reembolso"
    End Sub

End Class
