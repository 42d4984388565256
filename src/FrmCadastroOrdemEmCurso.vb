''' <summary>The window of Eventos > Eventos (ordem em Curso): it has no controls yet, so it opens empty.</summary>
Public Class FrmCadastroOrdemEmCurso
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Eventos (ordem em Curso)"
    End Sub

End Class
