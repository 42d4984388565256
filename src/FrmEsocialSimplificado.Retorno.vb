' Handles two actions on the eSocial events form: opening the settings window, and querying the
' status of a selected event's batch. The query handler reads the batch number, batch code, id and
' status from the selected list row. It asks frmGeracaoArquivoESocial for the batch result and
' turns the returned text into an UPDATE on eventosEsocial. It then reloads the list through
' CarregarEventos, and any exception is shown in one message box.
Imports ADODB
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    Private Sub btConfiguracoes_Click(sender As System.Object, e As System.EventArgs) Handles btConfiguracoes.Click
        ' The settings form opens modeless with this form as owner, so this handler returns at
        ' once.
        Dim _Configuracoes As New FrmConfiguracoeseSocial
        _Configuracoes.Show(Me)
    End Sub

    Private Sub mnRetorno_Click(sender As System.Object, e As System.EventArgs) Handles mnRetorno.Click
        Try
            Dim _Sql As String = String.Empty
            Dim _Rs As New Recordset
            Dim _CodigoLote As String = String.Empty
            Dim _NumeroLote As String = String.Empty
            Dim _Mensagem As String = String.Empty
            Dim _Id As String = String.Empty
            Dim _Status As String = String.Empty
            Dim _StatusRetorno As String = String.Empty
            Dim _Recibo As String = String.Empty
            Dim _Retorno As String = String.Empty

            ' With several rows selected, each pass overwrites the variables, so only the last
            ' selected row is queried.
            For Each clv_Item As ListViewItem In lvEventos.SelectedItems
                _NumeroLote = clv_Item.SubItems.Item(11).Text
                _CodigoLote = clv_Item.SubItems.Item(12).Text
                _Id = clv_Item.SubItems.Item(0).Text
                _Status = clv_Item.SubItems.Item(3).Text
            Next

            ' An empty selection leaves both batch fields empty, so the handler exits silently
            ' without reloading.
            If _NumeroLote = String.Empty Then
                Exit Sub
            End If

            If _CodigoLote = String.Empty Then
                Exit Sub
            End If

            ' The comparison is on the upper-cased status, so "Autorizado" in any casing counts as
            ' already processed and only gets the message.
            If _Status.ToUpper <> "AUTORIZADO" Then
                Dim _Funcoes As New frmGeracaoArquivoESocial
                _Retorno = _Funcoes.tecnospeed_consultar_lote_eventos(_CodigoLote, _NumeroLote, 1)

                ' PROCESSADO and EMPROCESSAMENTO must match exactly, while AUTORIZADO and
                ' REJEITADO only need to be a prefix. Any other reply updates nothing, but the
                ' list is still reloaded.
                If _Retorno = "PROCESSADO" Then
                    _Sql = "Update eventosEsocial SET "
                    _Sql += "status = 'Processado', "
                    _Sql += "data_processamento = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' "
                    ' CLng throws on a non-numeric id, which ends the handler with an error
                    ' message, without reloading the list.
                    _Sql += "Where id = '" & CLng(_Id) & "' "
                    ' A failed update shows a message and resets the cursor, but execution still
                    ' falls through to the reload.
                    If Not classMySQL.Executar(_Sql, True, True, 0) Then
                        MsgBox("Erro na atualização da tabela eventosEsocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Me.Cursor = Cursors.Default
                    End If
                ElseIf _Retorno = "EMPROCESSAMENTO" Then
                    _Sql = "Update eventosEsocial SET "
                    _Sql += "status = 'EmProcessamento', "
                    _Sql += "data_processamento = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' "
                    _Sql += "Where id = '" & CLng(_Id) & "' "
                    If Not classMySQL.Executar(_Sql, True, True, 0) Then
                        MsgBox("Erro na atualização da tabela eventosEsocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Me.Cursor = Cursors.Default
                    End If
                ElseIf Strings.Left(_Retorno, 10) = "AUTORIZADO" Then
                    ' The reply is split on '#'. For example, "AUTORIZADO#123" gives status
                    ' "AUTORIZADO" and receipt "123". A reply with no '#' makes the index 1 lookup
                    ' throw, which ends in the catch message.
                    Dim _Itens As Object = Split(_Retorno, Chr(35))
                    _StatusRetorno = _Itens(0)
                    _Recibo = _Itens(1)

                    _Sql = "Update eventosEsocial SET "
                    ' Backslashes are doubled before quotes so that the text stays a valid MySQL
                    ' string literal.
                    _Sql += "recibo = '" & Replace(Replace(_Recibo, "\", "\\"), "'", "''") & "', "
                    _Sql += "status = '" & Replace(Replace(_StatusRetorno, "\", "\\"), "'", "''") & "' "
                    _Sql += "Where id = '" & CLng(_Id) & "' "
                    If Not classMySQL.Executar(_Sql, True, True, 0) Then
                        MsgBox("Erro na atualização da tabela eventosEsocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Me.Cursor = Cursors.Default
                    End If
                ElseIf Strings.Left(_Retorno, 9) = "REJEITADO" Then
                    _Sql = "Update eventosEsocial SET "
                    _Sql += "status = 'Rejeitado no processamento', "
                    _Sql += "data_processamento = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' "
                    _Sql += "Where id = '" & CLng(_Id) & "' "
                    If Not classMySQL.Executar(_Sql, True, True, 0) Then
                        MsgBox("Erro na atualização da tabela eventosEsocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Me.Cursor = Cursors.Default
                    End If
                End If
            Else
                MsgBox("Registro já processado.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Sub
            End If

            ' The list is reloaded so that the updated statuses appear in lvEventos.
            CarregarEventos()
        Catch ex As Exception
            MsgBox("Erro na consulta do retorno: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try

    End Sub

End Class
