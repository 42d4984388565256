''' <summary>The window of Cadastro > Auxiliares > Cadastros > Alteração Dias Trabalhados(Mês): the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmAlteracaoDiasTrabalhado
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Alteração Dias Trabalhados (Mês)"
    End Sub

End Class
