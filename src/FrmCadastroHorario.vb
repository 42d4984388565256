''' <summary>The window of Cadastro > Auxiliares > Cadastros > Faixa Horários: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroHorario
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Faixa Horários"
    End Sub

End Class
