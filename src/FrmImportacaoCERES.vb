''' <summary>The window of Importação > Importação CERES: the first commit has no screen for it, so it opens empty.</summary>
Public Class FrmImportacaoCERES
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Importação CERES"
    End Sub

End Class
