''' <summary>The window of Importação > Importação CERES: it has no controls yet, so it opens empty.</summary>
Public Class FrmImportacaoCERES
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Importação CERES"
    End Sub

End Class
