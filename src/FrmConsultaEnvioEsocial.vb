''' <summary>The window of Arquivos > Consulta: it has no controls yet, so it opens empty.</summary>
Public Class FrmConsultaEnvioEsocial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Consulta Envio eSocial"
    End Sub

End Class
