Imports Modulos

''' <summary>
''' Lists the employees whose driving licence (CNH) has expired or expires within a month: the rows that
''' frmPrincipal.VerificarValidadeCNH found before opening this window.
''' </summary>
Public Class FrmVerificacaoCNH

    Private Sub FrmVerificacaoCNH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim rs As New ADODB.Recordset
        Dim lvi As ListViewItem

        lv.Items.Clear()

        ' The same cutoff as VerificarValidadeCNH: the day one month from now, left out.
        If classMySQL.ConsultarParametros("SELECT `id`, `nome`, `cnh`, `categoria`, `dataEmissao`, `dataVencimento` FROM `colaborador` " & _
                                          "WHERE `dataVencimento` IS NOT NULL AND `dataVencimento` <> '' AND `dataVencimento` < @p0 ORDER BY `dataVencimento`, `nome`", _
                                          rs, Format(DateTime.Now.AddMonths(1), "yyyy-MM-dd")) Then

            While rs.EOF = False
                lvi = lv.Items.Add(Format(rs.Fields("id").Value, "00000"))
                lvi.SubItems.Add(rs.Fields("nome").Value & "")
                lvi.SubItems.Add(rs.Fields("cnh").Value & "")
                lvi.SubItems.Add(rs.Fields("categoria").Value & "")
                lvi.SubItems.Add(If(IsDBNull(rs.Fields("dataEmissao").Value), "", Format(rs.Fields("dataEmissao").Value, "dd/MM/yyyy")))
                lvi.SubItems.Add(Format(rs.Fields("dataVencimento").Value, "dd/MM/yyyy"))
                rs.MoveNext()
            End While

            rs.Close()

        End If

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

End Class
