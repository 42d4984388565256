''' <summary>The window of Cadastro > Auxiliares > Cadastros > Faixa Horários: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroHorario
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Faixa Horários"
    End Sub

End Class
