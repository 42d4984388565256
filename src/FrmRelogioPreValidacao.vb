''' <summary>The window of Relógio > Conferência de Horários: it has no controls yet, so it opens empty.</summary>
Public Class FrmRelogioPreValidacao
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Conferência de Horários"
    End Sub

End Class
