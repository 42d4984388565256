''' <summary>The window of Cadastro > Auxiliares > Configuração Abono/Anuenio: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmConfiguracaoAbono
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Configuração Abono/Anuênio"
    End Sub

End Class
