Namespace Global.Apoio.UI

    ''' <summary>
    ''' The report viewer. No report renderer runs here: it shows the report's template, parameters and the
    ''' rows of its data source in a grid.
    ''' </summary>
    Public Class frmRelatorio
        Inherits Form

        Public cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Friend lblRelatorio As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 40}
        Friend dgvDados As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New()
            Text = "Relatório"
            ClientSize = New Size(900, 560)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(dgvDados)
            Controls.Add(lblRelatorio)
        End Sub

        Private Sub frmRelatorio_Load(sender As Object, e As EventArgs) Handles Me.Load
            If cryRpt Is Nothing Then Exit Sub
            Text = "Relatório - " & IO.Path.GetFileName(Replace(cryRpt.FileName & "", "\", "/"))
            lblRelatorio.Text = String.Join("   ", cryRpt.Parametros.Select(Function(p) p.Key & ": " & CStr(p.Value & "")))
            dgvDados.DataSource = Dados()
        End Sub

        ''' <summary>The rows the report was given: a Recordset's table, a DataTable, or a DataSet's first table.</summary>
        Public Function Dados() As DataTable
            Dim fonte As Object = cryRpt.DataSource
            If TypeOf fonte Is ADODB.Recordset Then Return CType(fonte, ADODB.Recordset).Table
            If TypeOf fonte Is DataSet AndAlso CType(fonte, DataSet).Tables.Count > 0 Then Return CType(fonte, DataSet).Tables(0)
            Return TryCast(fonte, DataTable)
        End Function

    End Class

End Namespace
