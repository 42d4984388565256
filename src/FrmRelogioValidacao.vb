''' <summary>The window of Relógio > Validação Horas: it has no controls yet, so it opens empty.</summary>
Public Class FrmRelogioValidacao
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Validação Horas"
    End Sub

End Class
