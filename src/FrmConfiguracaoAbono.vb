''' <summary>The window of Cadastro > Auxiliares > Configuração Abono/Anuenio: it has no controls yet, so it opens empty.</summary>
Public Class FrmConfiguracaoAbono
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Configuração Abono/Anuênio"
    End Sub

End Class
