Imports Apoio.UI
Partial Public Class FrmGeracaoArquivoDirf
    Inherits System.Windows.Forms.Form

    Private Sub btGerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGerar.Click
        GerarArquivo(txtMesAno.Text)
    End Sub

    Private Sub rbRetificadoraNao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRetificadoraNao.CheckedChanged
        ' An original filing carries no receipt number, so any typed value is discarded and the
        ' field locked.
        txtNumeroRecibo.Text = String.Empty
        txtNumeroRecibo.Enabled = False
    End Sub

    Private Sub rbRetificadoraSim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRetificadoraSim.CheckedChanged
        ' Start empty so no earlier value carries into the corrected filing.
        txtNumeroRecibo.Text = String.Empty
        txtNumeroRecibo.Enabled = True
        txtNumeroRecibo.Focus()
    End Sub
End Class
