''' <summary>The window of Cadastro > Auxiliares > Cadastros > Cipa: it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroCipa
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Cipa"
    End Sub

End Class
