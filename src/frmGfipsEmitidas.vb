Imports Modulos

''' <summary>
''' The SEFIP files generated so far (geracao_sefip), newest first. Novo opens frmGfipGeracao to
''' generate another one, and the list is read again when it closes.
''' </summary>
Public Class frmGfipsEmitidas
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsMenuPrincipal As New ToolStrip
    Friend WithEvents btNovo As New ToolStripButton("&Novo", Global.folha.NET.My.Resources.Resources.add)
    Friend WithEvents btFechar As New ToolStripButton("&Fechar", Global.folha.NET.My.Resources.Resources.home)
    Friend WithEvents lvGeracoes As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False, .Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Sefip emitidas"
        ClientSize = New Size(640, 360)
        StartPosition = FormStartPosition.CenterScreen
        tsMenuPrincipal.Items.AddRange(New ToolStripItem() {btNovo, New ToolStripSeparator, btFechar})
        lvGeracoes.Columns.Add("Código", 70)
        lvGeracoes.Columns.Add("Competência", 90)
        lvGeracoes.Columns.Add("Tipo folha", 110)
        lvGeracoes.Columns.Add("Emissão", 90)
        lvGeracoes.Columns.Add("Valor total", 100, HorizontalAlignment.Right)
        lvGeracoes.Columns.Add("FGTS", 90, HorizontalAlignment.Right)
        lvGeracoes.Columns.Add("Cancelada", 70)
        ' Docking is laid out from the last control in the collection backwards, so the ToolStrip,
        ' added last, takes the top edge first and the list fills the space left below it.
        Controls.AddRange(New Control() {lvGeracoes, tsMenuPrincipal})
    End Sub

    Private Sub frmGfipsEmitidas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        CarregarLista()
    End Sub

    Private Sub CarregarLista()
        Dim rs As New ADODB.Recordset

        ' Clearing comes before the query, so a failed query leaves the list empty rather than
        ' showing the previous rows.
        lvGeracoes.Items.Clear()
        If Not classMySQL.Consultar("SELECT id, competencia, tipo_folha, data_emissao, valor_total, valor_fgts, cancelada FROM geracao_sefip ORDER BY id DESC", rs, True, True) Then Exit Sub

        Do Until rs.EOF
            ' competencia is yyyyMM and data_emissao yyyyMMdd; both are shown day/month first.
            Dim competencia As String = rs.Fields("competencia").Value & ""
            Dim emissao As String = rs.Fields("data_emissao").Value & ""
            ' The id is zero-padded to five digits, so 42 shows as 00042.
            Dim item As ListViewItem = lvGeracoes.Items.Add(Format(rs.Fields("id").Value, "00000"))
            ' A competencia of 202403 shows as 03/2024.
            item.SubItems.Add(Mid(competencia, 5, 2) & "/" & Mid(competencia, 1, 4))
            item.SubItems.Add(rs.Fields("tipo_folha").Value & "")
            ' An emissao of 20240315 shows as 15/03/2024, and a NULL date, turned into an empty
            ' string above, stays blank.
            item.SubItems.Add(If(emissao = "", "", Mid(emissao, 7, 2) & "/" & Mid(emissao, 5, 2) & "/" & Mid(emissao, 1, 4)))
            ' Standard adds group separators and two decimals in the current culture, and a NULL
            ' amount stays blank.
            item.SubItems.Add(If(IsDBNull(rs.Fields("valor_total").Value), "", Format(rs.Fields("valor_total").Value, "Standard")))
            item.SubItems.Add(If(IsDBNull(rs.Fields("valor_fgts").Value), "", Format(rs.Fields("valor_fgts").Value, "Standard")))
            ' Only the text 1 counts as cancelled, so NULL or any other value shows Não.
            item.SubItems.Add(If(rs.Fields("cancelada").Value & "" = "1", "Sim", "Não"))
            ' Without MoveNext the loop would never reach EOF.
            rs.MoveNext()
        Loop
    End Sub

    Private Sub btNovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btNovo.Click
        ' ShowDialog blocks until the generation form closes and Using then disposes it, so the
        ' reload runs afterwards and a new file appears first because of ORDER BY id DESC.
        Using frm As New frmGfipGeracao
            frm.ShowDialog(Me)
        End Using
        CarregarLista()
    End Sub

    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFechar.Click
        Close()
    End Sub

End Class
