''' <summary>The window of Cadastro > Auxiliares > Cadastros > Alteração Dias Trabalhados(Mês): it has no controls yet, so it opens empty.</summary>
Public Class FrmAlteracaoDiasTrabalhado
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Alteração Dias Trabalhados (Mês)"
    End Sub

End Class
