' Queries the status of an eSocial event batch through the eSocial object and mirrors the result
' into the MySQL tables arquivo_esocial_s_<evento> and arquivo_esocial_s_<evento>_inconsistencias.
' sql_texto escapes text from the arguments and the batch result before it goes inside quoted SQL
' literals. The query function reads the batch header and checks whether the batch already holds a
' final return code. It then writes the send protocol and message, and walks the events to store
' an authorization receipt or the first rejection. Configuration and database writes happen only
' when the caller passes origin 1; any other origin only gets the status string back.
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes first, then single quotes, so the value reads literally inside a
    ''' single-quoted MySQL string. For example, O'Bri\en becomes O''Bri\\en.
    ''' </summary>
    Private Function sql_texto(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Returns a status string: "AUTORIZADO#&lt;receipt&gt;", "REJEITADO" or "EMPROCESSAMENTO".
    ''' Otherwise the Boolean True or False is converted to the text "True" or "False". False means
    ''' a database write failed or an exception was caught.
    ''' </summary>
    Public Function tecnospeed_consultar_lote_eventos(ByVal var_id_lote As String, ByVal var_evento As String, ByVal var_origem_chamada As Integer) As String

        Try

            Dim var_tabela As String = String.Empty
            Dim var_rs As New ADODB.Recordset
            ' Set to 1 when a row for this batch already carries return code 201 or 407.
            Dim var_ja_salvo_arquivo_esocial_evento As Integer = 0

            Dim var_protocolo As String = String.Empty
            Dim var_resultado_numerolote As String = String.Empty
            Dim var_resultado_numeroprotocolo As String = String.Empty
            Dim var_resultado_mensagem As String = String.Empty
            Dim var_resultado_status As String = String.Empty

            Dim var_resultado_mensagem_codigo As String = String.Empty
            Dim var_resultado_mensagem_tipo As String = String.Empty
            Dim var_resultado_mensagem_localizacao As String = String.Empty
            Dim var_resultado_mensagem_descricao As String = String.Empty
            Dim var_resultado_mensagem_descricao_tratada As String = String.Empty

            Dim var_resultado_eventos_id As String = String.Empty
            Dim var_resultado_eventos_numrecibo As String = String.Empty
            Dim var_resultado_eventos_mensagem As String = String.Empty
            Dim var_resultado_eventos_status As String = String.Empty

            ' Only origin 1 configures the component here; other callers must have configured it
            ' already.
            If var_origem_chamada = 1 Then

                tecnospeed_configuracao_componente()

            End If

            var_resultado_numerolote = eSocial.ConsultarLoteEventos(var_id_lote).IdLote.ToString
            ' A missing or failing protocol number is ignored, so protocolo_envio is written as an
            ' empty string.
            Try
                var_resultado_numeroprotocolo = eSocial.ConsultarLoteEventos(var_id_lote).NumeroProtocolo.ToString
            Catch ex As Exception

            End Try

            var_resultado_mensagem = eSocial.ConsultarLoteEventos(var_id_lote).Mensagem.ToString
            var_resultado_status = eSocial.ConsultarLoteEventos(var_id_lote).Status.ToString

            ' A batch already marked 201 or 407 is treated as saved, so the return fields are not
            ' overwritten and no rejections are inserted again.
            var_tabela = "Select * From arquivo_esocial_s_" & var_evento & " Where id_lote = '" & sql_texto(var_id_lote) & "' And Ifnull(codigo_retorno,0) In ('201','407') "
            ' Consultar fills var_rs; a failed query leaves the flag at 0, so the batch is treated
            ' as not yet saved.
            If classMySQL.Consultar(var_tabela, var_rs) Then
                If var_rs.RecordCount > 0 Then
                    var_ja_salvo_arquivo_esocial_evento = 1
                End If
            End If
            ' Closes the recordset only if Consultar opened it, so closing never throws on an
            ' unopened recordset.
            If var_rs.State = ADODB.ObjectStateEnum.adStateOpen Then var_rs.Close()

            If var_origem_chamada = 1 And var_ja_salvo_arquivo_esocial_evento = 0 Then

                var_tabela = "Update arquivo_esocial_s_" & var_evento & " SET "
                var_tabela = var_tabela & "protocolo_envio = '" & sql_texto(var_resultado_numeroprotocolo) & "', "
                ' Keeps only the first 200 characters of the batch message in descricao_retorno.
                var_tabela = var_tabela & "descricao_retorno = '" & sql_texto(Strings.Left(var_resultado_mensagem, 200)) & "', "
                var_tabela = var_tabela & "data_retorno = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' "

                ' Only this exact message text marks the batch with 201. A later rejected event
                ' can still change it to 407 within the same call.
                If var_resultado_mensagem = "Lote processado com sucesso." Then
                    var_tabela = var_tabela & ", codigo_retorno = '201' "
                End If

                ' Every row of the batch shares id_lote, so all of them get the same protocol and
                ' message.
                var_tabela = var_tabela & "Where id_lote = '" & sql_texto(var_id_lote) & "' "
                If Not classMySQL.Executar(var_tabela) Then
                    ' Any failed write shows an error, restores the default cursor and returns
                    ' "False".
                    MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                    Cursor = Cursors.Default
                    Return False
                End If

            End If

            ' Events are only examined once the batch reports PROCESSADO.
            If var_resultado_status = "PROCESSADO" Then

                Dim var_i_resultado_eventos As Integer
                ' The result fields are not reset between events. A property that is Nothing keeps
                ' the value read from the previous event.
                For var_i_resultado_eventos = 0 To eSocial.ConsultarLoteEventos(var_id_lote).Count - 1

                    If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).IdEvento <> Nothing Then var_resultado_eventos_id = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).IdEvento.ToString
                    If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).NumeroRecibo <> Nothing Then var_resultado_eventos_numrecibo = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).NumeroRecibo.ToString
                    If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Mensagem <> Nothing Then var_resultado_eventos_mensagem = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Mensagem.ToString
                    If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Status <> Nothing Then var_resultado_eventos_status = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Status.ToString

                    ' The first authorized event ends the call. Later events in the batch are
                    ' never read, and this happens whatever the origin.
                    If var_resultado_eventos_status = "AUTORIZADO" Then

                        var_tabela = "Update arquivo_esocial_s_" & var_evento & " SET "
                        var_tabela = var_tabela & "protocolo_retorno = '" & sql_texto(var_resultado_eventos_numrecibo) & "', "
                        var_tabela = var_tabela & "descricao_retorno = '" & sql_texto(var_resultado_eventos_status) & "' "
                        var_tabela = var_tabela & "Where id_lote = '" & sql_texto(var_id_lote) & "' "
                        ' The receipt is stored on every row with this id_lote, and
                        ' descricao_retorno is overwritten with "AUTORIZADO".
                        If Not classMySQL.Executar(var_tabela) Then
                            Cursor = Cursors.Default
                            Return False
                        End If

                        Return "AUTORIZADO#" & var_resultado_eventos_numrecibo.ToString.Trim

                    End If

                    ' Any error while reading occurrences is swallowed, and the loop moves on to
                    ' the next event.
                    Try

                        Dim var_i_resultado_eventos_ocorrencias As Integer
                        For var_i_resultado_eventos_ocorrencias = 0 To eSocial.ConsultarLoteEventos(var_id_lote).CountOcorrencias

                            If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Codigo <> Nothing Then var_resultado_mensagem_codigo = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Codigo.ToString
                            If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Tipo <> Nothing Then var_resultado_mensagem_tipo = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Tipo.ToString
                            If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Localizacao <> Nothing Then var_resultado_mensagem_localizacao = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Localizacao.ToString

                            If eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Descricao <> Nothing Then

                                var_resultado_mensagem_descricao = eSocial.ConsultarLoteEventos(var_id_lote).Item(var_i_resultado_eventos).Item(var_i_resultado_eventos_ocorrencias).Descricao.ToString
                                var_resultado_mensagem_descricao_tratada = Strings.Left(Replace(var_resultado_mensagem_descricao, " '", ""), 1000).ToString.Trim

                            End If

                            ' Batches already finalized, and calls from other origins, skip the
                            ' insert. They fall through to the next event and may end with "True".
                            If var_origem_chamada = 1 And var_ja_salvo_arquivo_esocial_evento = 0 Then

                                var_tabela = "Insert Into arquivo_esocial_s_" & var_evento & "_inconsistencias ("
                                var_tabela = var_tabela & "ocorrencia_codigo, "
                                var_tabela = var_tabela & "ocorrencia_descricao, "
                                var_tabela = var_tabela & "status, "
                                var_tabela = var_tabela & "id_evento, "
                                var_tabela = var_tabela & "mensagem, "
                                var_tabela = var_tabela & "id_lote, "
                                var_tabela = var_tabela & "evento, "
                                var_tabela = var_tabela & "data_evento"
                                var_tabela = var_tabela & ") Values ( "
                                var_tabela = var_tabela & "'" & sql_texto(var_resultado_mensagem_codigo) & "', "
                                ' The description falls back to the previous occurrence's text
                                ' when this one has no Descricao.
                                var_tabela = var_tabela & "'" & sql_texto(Replace(var_resultado_mensagem_descricao_tratada, "'", "")) & "', "
                                var_tabela = var_tabela & "'" & sql_texto(var_resultado_eventos_status) & "', "
                                var_tabela = var_tabela & "'" & sql_texto(var_resultado_eventos_id) & "', "
                                var_tabela = var_tabela & "'" & sql_texto(var_resultado_eventos_mensagem) & "', "
                                var_tabela = var_tabela & "'" & sql_texto(var_id_lote) & "', "
                                var_tabela = var_tabela & "'" & sql_texto(var_evento) & "', "
                                var_tabela = var_tabela & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' "
                                var_tabela = var_tabela & ")"
                                If Not classMySQL.Executar(var_tabela) Then
                                    MsgBox("Erro ao salvar registro na tabela de inconsistências do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                                    Cursor = Cursors.Default
                                    Return False
                                End If

                                ' Replaces the 201 written by the header update. For example, the
                                ' message "Lote processado com sucesso." with one rejected event
                                ' leaves codigo_retorno at 407.
                                If var_resultado_mensagem = "Lote processado com sucesso." Then
                                    var_tabela = "Update arquivo_esocial_s_" & var_evento & " SET "
                                    var_tabela = var_tabela & "codigo_retorno = '407', "
                                    var_tabela = var_tabela & "descricao_retorno = 'Rejeitado no processamento' "
                                    var_tabela = var_tabela & "Where id_lote = '" & sql_texto(var_id_lote) & "' "
                                    If Not classMySQL.Executar(var_tabela) Then
                                        MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                                        Cursor = Cursors.Default
                                        Return False
                                    End If
                                End If

                                ' Returns during the first occurrence, so a single inconsistency
                                ' row is inserted per call. The stored 407 code then makes later
                                ' calls skip inserting altogether.
                                Return "REJEITADO"

                            End If

                        Next

                    Catch exx As Exception

                    End Try

                Next

            Else

                ' The header update may already have run by this point, but no event data is
                ' stored until a later call sees PROCESSADO.
                Return "EMPROCESSAMENTO"

            End If

            ' Reached when no event was authorized and no rejection was recorded, for example when
            ' the origin is not 1 or the batch was already saved.
            Return True

        Catch ex As Exception
            ' Any unexpected error returns "False" without showing a message or resetting the
            ' cursor.
            Return False
        End Try

    End Function

End Class
