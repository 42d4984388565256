''' <summary>The window of Cadastro > Auxiliares > Cadastros > Cipa: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmCadastroCipa
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cipa"
    End Sub

End Class
