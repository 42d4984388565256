' Handles the menu command that records an eSocial exclusion for each selected row of the events
' list. A selected item is processed only if column 7 has a value and column 11 holds a recognised
' event code. For such an item, the code checks that the event is one of the four allowed here,
' asks for confirmation, and requires an authorized status and a receipt. It then inserts a new
' eventosEsocial row with a sequential id and a GUID pkey. Next, frmGeracaoArquivoESocial
' generates the matching event for that pkey, and the row is marked 'Enviado' when generation
' returns True. A failed check ends the whole run, while a database failure skips only the current
' item.
Imports System.Xml.XPath
Imports System.Security.Cryptography.X509Certificates
Imports ADODB
Imports System.ServiceModel
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks lvEventos.SelectedItems in collection order, and each row that passes every check is
    ''' inserted and generated before the next row is read.
    ''' </summary>
    Private Sub mnEnviarExclusaoEvento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnEnviarExclusaoEvento.Click
        Try


            Dim sSql As String = String.Empty
            Dim rsSelect As New ADODB.Recordset
            ' Declared outside the loop; items with an unlisted code in column 11 are skipped.
            Dim codigoEvento As Integer = 0
            Dim pkey As String = String.Empty
            Dim reciboAtivo As String = String.Empty
            Dim statusLote As String = String.Empty
            Dim dataLote As String = String.Empty
            Dim Identificador As String = String.Empty
            Dim cpf_matricula As String = String.Empty
            Dim rs As New ADODB.Recordset
            Dim id As Integer = 0
            Dim nomeLegado As String = String.Empty

            For Each item As ListViewItem In lvEventos.SelectedItems

                ' Rows whose column 7 is blank are passed over without any message.
                If Not item.SubItems(7).Text = "" Then
                    ' Each matched text is stored in the Integer codigoEvento through implicit
                    ' conversion, so the later comparisons against string literals work on the
                    ' converted values.
                    If item.SubItems(11).Text.ToString.Trim = "1000" Then
                        codigoEvento = "1000"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1005" Then
                        codigoEvento = "1005"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1010" Then
                        codigoEvento = "1010"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1020" Then
                        codigoEvento = "1020"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1030" Then
                        codigoEvento = "1030"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1050" Then
                        codigoEvento = "1050"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1200" Then
                        codigoEvento = "1200"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1210" Then
                        codigoEvento = "1210"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1270" Then
                        codigoEvento = "1270"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1280" Then
                        codigoEvento = "1280"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1298" Then
                        codigoEvento = "1298"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "1299" Then
                        codigoEvento = "1299"

                    ElseIf item.SubItems(11).Text.ToString.Trim = "1300" Then
                        codigoEvento = "1300"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2190" Then
                        codigoEvento = "2190"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2200" Then
                        codigoEvento = "2200"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2205" Then
                        codigoEvento = "2205"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2206" Then
                        codigoEvento = "2206"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2210" Then
                        codigoEvento = "2210"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2220" Then
                        codigoEvento = "2220"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2230" Then
                        codigoEvento = "2230"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2240" Then
                        codigoEvento = "2240"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2250" Then
                        codigoEvento = "2250"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2299" Then
                        codigoEvento = "2299"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2300" Then
                        codigoEvento = "2300"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2306" Then
                        codigoEvento = "2306"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "2399" Then
                        codigoEvento = "2399"

                    ElseIf item.SubItems(11).Text.ToString.Trim = "5002" Then
                        codigoEvento = "5002"
                    ElseIf item.SubItems(11).Text.ToString.Trim = "5003" Then
                        codigoEvento = "5003"
                    Else
                        Continue For
                    End If

                    ' Column 16 holds the active receipt and column 3 the batch status. Column 8
                    ' holds the identifier that is stored in the new row and passed to the S-1010
                    ' generator.
                    reciboAtivo = item.SubItems(16).Text.ToString.Trim
                    statusLote = item.SubItems(3).Text.ToString.Trim
                    Identificador = item.SubItems(8).Text.ToString.Trim


                    ' These codes are rejected here and must be excluded through S-3000. Only
                    ' 1000, 1005, 1010 and 1020 continue.
                    If codigoEvento = "1030" Or codigoEvento = "1050" Or codigoEvento = "1300" Or codigoEvento = "1200" Or codigoEvento = "1210" Or codigoEvento = "1270" Or codigoEvento = "1298" Or codigoEvento = "1299" Or codigoEvento = "2190" Or codigoEvento = "2200" Or codigoEvento = "2205" Or codigoEvento = "2210" Or codigoEvento = "2220" Or codigoEvento = "2230" Or codigoEvento = "2240" Or codigoEvento = "2299" Or codigoEvento = "2300" Or codigoEvento = "2306" Or codigoEvento = "2399" Or codigoEvento = "1280" Or codigoEvento = "5002" Or codigoEvento = "5003" Then
                        ' Exit Sub also ends the loop, so later selected rows are not processed
                        ' even if their codes are allowed.
                        MsgBox("Evento não está autorizado a utilizar este layout, utilize o evento S-3000", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End If

                    ' Asked once per qualifying row, and answering No abandons that row and every
                    ' row after it.
                    If MsgBox("Deseja realmente enviar o evento de exclusão, para este registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Exclusão") = MsgBoxResult.No Then Exit Sub

                    ' ToUpper makes the check case-insensitive, so 'Autorizado' passes as well.
                    If Not statusLote.ToUpper = "AUTORIZADO" Then
                        MsgBox("Evento não está autorizado.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End If
                    ' The receipt is required because it goes into both the event description and
                    ' the info_complementar column.
                    If reciboAtivo = String.Empty Then
                        MsgBox("Recibo não localizado.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End If

                    ' The new id is the table maximum plus one, so a maximum of 41 gives 42.
                    sSql = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
                    Call Modulos.classMySQL.Consultar(sSql, rs, True, True)
                    If rs.RecordCount > 0 Then
                        Try
                            ' On an empty table MAX yields NULL, the Integer assignment throws,
                            ' and id falls back to 0, so the first row gets id 1.
                            id = rs.Fields("id").Value
                        Catch ex As Exception
                            id = 0
                        End Try
                    End If
                    ' Closing rs lets Consultar reuse the same recordset for the next selected
                    ' item.
                    If Not rs Is Nothing Then rs.Close()

                    Try

                        id = id + 1
                        ' This GUID ties the inserted row to the generator call and to the status
                        ' update below.
                        pkey = ModPrincipal.GetGUID()

                        sSql = "insert into eventosEsocial ("
                        sSql = sSql & "id, evento, status, data, id_empresa, pkey, identificador, evento_arquivo_esocial, info_complementar, evento_exclusao) Values ("
                        sSql = sSql & "" & id & ", "
                        ' Backslashes are doubled before quotes are doubled so MySQL does not read
                        ' them as escapes. For code 1000 and receipt 12.3 this gives 'S-1000 -
                        ' Exclusão de Eventos - 12.3.'.
                        sSql = sSql & "'S-" & codigoEvento & " - Exclusão de Eventos - " & reciboAtivo.Replace("\", "\\").Replace("'", "''") & ".', "
                        ' New rows start with the pending status held in eSocialPendenteEnvio and
                        ' move to 'Enviado' only after successful generation below.
                        sSql = sSql & "'" & eSocialPendenteEnvio & "', "
                        sSql = sSql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                        sSql = sSql & "" & ModPrincipal.getEmpresa & ", "
                        sSql = sSql & "'" & pkey & "', "
                        sSql = sSql & "'" & Identificador.Replace("\", "\\").Replace("'", "''") & "', "
                        ' evento_arquivo_esocial receives the bare code, info_complementar the
                        ' receipt, and evento_exclusao is left NULL.
                        sSql = sSql & "'" & codigoEvento & "', "
                        sSql = sSql & "'" & reciboAtivo.Replace("\", "\\").Replace("'", "''") & "', "
                        sSql = sSql & "NULL) "
                        ' If this insert fails, the error is shown and this item is skipped.
                        If Not classMySQL.Executar(sSql, True, True, 0) Then
                            MsgBox(classMySQL.UltimoErro, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Continue For
                        End If


                    Catch ex As Exception
                        ' An exception while building or running the insert also skips only this
                        ' item, leaving the rest of the selection to continue.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Continue For
                    End Try

                    ' A separate generator form is created for each item and disposed when the
                    ' Using block ends.
                    Using enviaarquivo As New frmGeracaoArquivoESocial

                    If codigoEvento = "1000" Then
                        ' The status changes only when generation returns True; otherwise the row
                        ' keeps its pending status. The result of the Update itself is not
                        ' checked.
                        If enviaarquivo.GerarS1000(1, pkey, 3) = True Then
                            sSql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            Call classMySQL.Executar(sSql, True, True, 0)
                        End If

                    End If

                    If codigoEvento = "1005" Then
                        If enviaarquivo.GerarS1005(1, True, pkey, 3) = True Then
                            sSql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            Call classMySQL.Executar(sSql, True, True, 0)
                        End If
                    End If

                    If codigoEvento = "1010" Then
                        ' Unlike the other three generators, S-1010 also receives the
                        ' Identificador read from column 8.
                        If enviaarquivo.GerarS1010(1, Identificador, pkey, 3) = True Then
                            sSql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            Call classMySQL.Executar(sSql, True, True, 0)
                        End If
                    End If

                    If codigoEvento = "1020" Then
                        If enviaarquivo.GerarS1020(1, pkey, 3) = True Then
                            sSql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            Call classMySQL.Executar(sSql, True, True, 0)
                        End If

                    End If

                    End Using

                End If

            Next

        Catch ex As Exception
            ' Any exception not caught inside the loop ends processing of all remaining selected
            ' rows after this message.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
        End Try

    End Sub


End Class
