''' <summary>The window of Cadastro > Auxiliares > Relógio Ponto > Grupos: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroGrupo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Grupos"
    End Sub

End Class
