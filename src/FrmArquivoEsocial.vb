Imports Modulos

''' <summary>
''' "Enviar Todas as Pendências" of the eSocial monitor: lists the events still pending (eventosEsocial with
''' status eSocialPendenteEnvio) and sends each one through the monitor that opened it, as its "Enviar" does.
''' </summary>
Public Class FrmArquivoEsocial

    Private Sub FrmArquivoEsocial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregarPendencias()
    End Sub

    Private Sub CarregarPendencias()
        Dim rs As New ADODB.Recordset
        lvPendencias.Items.Clear()
        ' Only events with status eSocialPendenteEnvio are listed, oldest id first.
        If classMySQL.ConsultarParametros("Select id, evento, data From eventosEsocial Where status = @p0 Order By id", rs, eSocialPendenteEnvio) Then
            Do While Not rs.EOF
                ' The id is padded to five digits, for example 42 becomes "00042". btEnviar
                ' compares this text with the text of the monitor's event items.
                With lvPendencias.Items.Add(Format(rs.Fields("id").Value, "00000"))
                    .SubItems.Add(rs.Fields("evento").Value.ToString)
                    ' A null date is shown as an empty cell.
                    .SubItems.Add(IIf(IsDBNull(rs.Fields("data").Value), "", rs.Fields("data").Value.ToString))
                End With
                rs.MoveNext()
            Loop
        End If
    End Sub

    Private Sub btEnviar_Click(sender As Object, e As EventArgs) Handles btEnviar.Click
        ' The button does anything only when the owner is an FrmEsocialSimplificado and at least
        ' one event is pending.
        Dim monitor = TryCast(Owner, FrmEsocialSimplificado)
        If monitor Is Nothing Or lvPendencias.Items.Count = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        For Each pendencia As ListViewItem In lvPendencias.Items
            For Each evento As ListViewItem In monitor.lvEventos.Items
                ' Only the rows whose text matches this pending id stay selected, so mnEnviar acts
                ' on this event alone. An id not in the monitor's list is skipped.
                evento.Selected = (evento.Text = pendencia.Text)
            Next
            If monitor.lvEventos.SelectedItems.Count > 0 Then monitor.mnEnviar.PerformClick()
        Next
        Me.Cursor = Cursors.Default
        ' The monitor is refreshed first, then this list is reloaded, so the count in the message
        ' shows what is still pending.
        monitor.btAtualizar.PerformClick()
        CarregarPendencias()
        MsgBox("Envio concluído. Eventos ainda pendentes: " & lvPendencias.Items.Count & ".", MsgBoxStyle.Information, "Folha.Net")
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

End Class
