' Wires the form's two buttons: the close button closes this form, and the refresh button calls
' CarregarEventos again.
Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btAtualizar_Click(sender As System.Object, e As System.EventArgs) Handles btAtualizar.Click
        Call CarregarEventos()
    End Sub

End Class
