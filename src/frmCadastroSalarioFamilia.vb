''' <summary>The window of Cadastro > Auxiliares > Impostos Folhas > Salário Família: it has no controls yet, so it opens empty.</summary>
Public Class frmCadastroSalarioFamilia
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Salário Família"
    End Sub

End Class
