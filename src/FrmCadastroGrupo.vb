''' <summary>The window of Cadastro > Auxiliares > Relógio Ponto > Grupos: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroGrupo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Grupos"
    End Sub

End Class
