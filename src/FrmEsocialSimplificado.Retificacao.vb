' Re-issues selected eSocial events as rectifications when the menu item is clicked. For each
' selected row of lvEventos, the handler reads the event code and other values from fixed list
' columns, refuses codes it has no generator for, asks for confirmation, and checks that the row
' is authorized and carries a receipt. It then inserts a pending tracking row into eventosEsocial,
' keyed by a new GUID. It passes that GUID and the receipt to the matching Gerar method of a new
' frmGeracaoArquivoESocial, and sets the row to 'Enviado' when the generator returns True. Several
' codes first read extra values from their arquivo_esocial_s_<code> table by the id in column 10,
' and EscaparSql escapes text placed inside the quoted SQL literals.
Imports Modulos
Imports Modulos.ModPrincipal
Imports Modulos.classMySQL
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security
Imports GemBox.Spreadsheet


Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

#Region "EVENTOS S SIMPLIFICADOS"

    ''' <summary>
    ''' Every failed check, cancelled prompt or caught error ends the whole handler with Exit Sub.
    ''' Selected rows after that point are not processed, while rows already handled keep their
    ''' tracking rows and statuses. The confirmation is asked once for each qualifying row, not once
    ''' for the whole selection.
    ''' </summary>
    Private Sub mnRetificacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRetificacao.Click
        Try

            Dim sql As String = String.Empty
            Dim RS As New ADODB.Recordset
            ' cont holds the numeric event code of the current row. It is set by the chain below,
            ' written into the tracking row's text and columns, and chooses which generator branch
            ' runs.
            Dim cont As Integer = 0
            ' pkey ties the tracking row to the generator call and to the later status update,
            ' which finds the row by this value.
            Dim pkey As String = String.Empty
            Dim IDRecibo As String = String.Empty
            ' COD_IDENTIFICADOR starts as list column 8 for each row and may be replaced by a
            ' value from the event table in the 2210, 2220 and 2240 branches. COD_ORIGEM is only
            ' assigned in the 2220 branch.
            Dim COD_ORIGEM, COMPETENCIA, STATUS, COD_IDENTIFICADOR, TIPO_COMPETENCIA, ID_EVENTO As String

            COD_ORIGEM = String.Empty
            COMPETENCIA = String.Empty
            STATUS = String.Empty
            COD_IDENTIFICADOR = String.Empty
            TIPO_COMPETENCIA = String.Empty
            ID_EVENTO = String.Empty

            ' One recordset object serves the max-id query and every per-code lookup. It is closed
            ' after each use because an ADODB recordset must be closed before Consultar can open
            ' it again.
            Dim RS_EVENTOS As New ADODB.Recordset
            ' Becomes the id of the new eventosEsocial row: the highest id read from the table
            ' plus one.
            Dim contEventos As Integer = 0

            Dim pkeyEvento As String = String.Empty

            ' Filled only for code 1280, from the apuracao column, and converted with CInt when
            ' passed to GerarS1280.
            Dim ano_aquisicao_provento_ferias As String = String.Empty
            ' Filled for codes 5002 and 5003 from evento_origem, and converted with CInt when
            ' passed to their generators.
            Dim EVENTO_ORIGEM As String = String.Empty

            ' Only selected rows are visited, in SelectedItems order. Each qualifying row produces
            ' its own tracking row and its own generator call.
            For Each li As ListViewItem In lvEventos.SelectedItems

                ' Rows whose column 7 is empty are skipped silently, without a prompt or a
                ' message.
                If li.SubItems(7).Text <> "" Then


                    ' The chain accepts only the listed codes from trimmed column 11 and turns the
                    ' text into the matching integer. For example, " 2200 " trims to "2200" and
                    ' gives cont = 2200. A code not listed, such as an empty cell, reaches
                    ' Continue For, and the row is skipped without a message.
                    If li.SubItems(11).Text.ToString.Trim = "1000" Then
                        cont = CInt("1000")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1005" Then
                        cont = CInt("1005")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1010" Then
                        cont = CInt("1010")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1020" Then
                        cont = CInt("1020")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1030" Then
                        cont = CInt("1030")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1050" Then
                        cont = CInt("1050")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1200" Then
                        cont = CInt("1200")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1210" Then
                        cont = CInt("1210")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1270" Then
                        cont = CInt("1270")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1280" Then
                        cont = CInt("1280")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1298" Then
                        cont = CInt("1298")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1299" Then
                        cont = CInt("1299")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "1300" Then
                        cont = CInt("1300")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2190" Then
                        cont = CInt("2190")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2200" Then
                        cont = CInt("2200")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2205" Then
                        cont = CInt("2205")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2206" Then
                        cont = CInt("2206")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2210" Then
                        cont = CInt("2210")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2220" Then
                        cont = CInt("2220")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2230" Then
                        cont = CInt("2230")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2240" Then
                        cont = CInt("2240")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2250" Then
                        cont = CInt("2250")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2299" Then
                        cont = CInt("2299")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2300" Then
                        cont = CInt("2300")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2306" Then
                        cont = CInt("2306")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "2399" Then
                        cont = CInt("2399")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "5002" Then
                        cont = CInt("5002")
                    ElseIf li.SubItems(11).Text.ToString.Trim = "5003" Then
                        cont = CInt("5003")
                    Else
                        Continue For
                    End If

                    ' Column 16 holds the receipt of the event being rectified. It is stored in
                    ' the tracking row and passed to every generator except those for 1000, 1005,
                    ' 1010 and 1020.
                    IDRecibo = li.SubItems(16).Text.ToString.Trim

                    STATUS = li.SubItems(3).Text.ToString.Trim
                    COD_IDENTIFICADOR = li.SubItems(8).Text.ToString.Trim
                    TIPO_COMPETENCIA = li.SubItems(13).Text.ToString.Trim
                    ' Column 10 is the id used to find the row in the per-code arquivo_esocial_s
                    ' table, and it is escaped before going into the WHERE clause.
                    ID_EVENTO = li.SubItems(10).Text.ToString.Trim
                    ' Cleared for each row so that a competency found for an earlier row cannot
                    ' reach this row's generator.
                    COMPETENCIA = String.Empty

                    ' S-1298, S-1299 and the codes with no generator below are refused before the
                    ' confirmation prompt, and nothing is recorded for them.
                    If cont = CDbl("1298") Or cont = CDbl("1299") Or cont = CDbl("1030") Or cont = CDbl("1050") Or cont = CDbl("1300") Or cont = CDbl("2250") Or cont = CDbl("2299") Then
                        MsgBox("Evento não está autorizado a utilizar este layout", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End If

                    ' Answering No ends the handler, so the remaining selected rows are not
                    ' offered either.
                    If MsgBox("Deseja realmente enviar o evento de retificação, para este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Retificação") = MsgBoxResult.No Then
                        Exit Sub
                    End If

                    ' The comparison goes through ToUpper, so 'Autorizado' and 'AUTORIZADO' both
                    ' pass. Any other status ends the handler before a tracking row is written.
                    If STATUS.ToUpper <> "AUTORIZADO" Then
                        MsgBox("Evento não está autorizado.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End If

                    ' A rectification needs the receipt of the original event, so an empty column
                    ' 16 ends the handler before anything is written.
                    If IDRecibo = String.Empty Then
                        MsgBox("Recibo não está autorizado.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End If

                    ' Ifnull inside Max does not cover an empty table, where Max itself returns
                    ' NULL. CInt then throws on the null value, and the Catch below sets
                    ' contEventos to 0, so the first id becomes 1. With a highest id of 41, the
                    ' new row gets 42.
                    sql = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
                    classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                    ' When no record comes back, contEventos keeps the value it already had, which
                    ' is 0 for the first row.
                    If RS_EVENTOS.RecordCount > 0 Then
                        Try
                            contEventos = CInt(RS_EVENTOS("id").Value)
                        Catch ex As Exception
                            contEventos = 0
                        End Try
                    End If
                    ' Closed here so the lookup branches below can open the same recordset again
                    ' for their own queries.
                    If RS_EVENTOS IsNot Nothing Then
                        RS_EVENTOS.Close()
                    End If

                    ' Any failure of this insert is reported and leaves the handler, so no file is
                    ' generated without its tracking row.
                    Try
                        ' Incremented inside the Try so that the id written is one above the
                        ' maximum read just before.
                        contEventos = contEventos + 1

                        ' The key is created before the insert because the same value goes into
                        ' the row, to the generator and into the final update.
                        pkey = GetGUID()
                        ' The SQL is built by concatenation. List-derived text goes through
                        ' EscaparSql, while contEventos and cont are numbers, and pkey and
                        ' getEmpresa() are placed as returned, with getEmpresa() left unquoted.
                        sql = "insert into eventosEsocial ("
                        sql += "id, evento, status, data, id_empresa, pkey, identificador, evento_arquivo_esocial, info_complementar, evento_exclusao) Values ("

                        sql += "" & contEventos & ", "
                        ' For code 2200 and a receipt R, the description reads "S-2200 -
                        ' Retificação de Eventos - R." with a trailing period.
                        sql += "'" & "S-" & cont & " - Retificação de Eventos - " & EscaparSql(IDRecibo) & "." & "', "
                        ' The row starts with the pending status held in eSocialPendenteEnvio and
                        ' only moves to 'Enviado' after a generator call below returns True.
                        sql += "'" & eSocialPendenteEnvio & "', "
                        ' The timestamp comes from the local clock, formatted as yyyy-MM-dd
                        ' HH:mm:ss text.
                        sql += "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                        sql += getEmpresa() & ", "
                        sql += "'" & pkey & "', "
                        sql += "'" & EscaparSql(COD_IDENTIFICADOR) & "', "
                        ' evento_arquivo_esocial stores the bare numeric code, info_complementar
                        ' stores the receipt, and evento_exclusao is left NULL.
                        sql += "'" & cont & "', "
                        sql += "'" & EscaparSql(IDRecibo) & "', "
                        sql += "NULL) "

                        ' A False result reports classMySQL.UltimoErro and leaves before any
                        ' generator runs.
                        If Not classMySQL.Executar(sql, True, True, 0) Then
                            MsgBox("Erro ao registrar o evento de retificação: " & classMySQL.UltimoErro, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                    Catch ex As Exception
                        MsgBox("Erro ao registrar o evento de retificação: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                        Exit Sub
                    End Try

                    ' A new generator form is created for each row, and only the Gerar method that
                    ' matches cont is called on it.
                    Dim frm As New frmGeracaoArquivoESocial

                    ' The code branches below are separate If blocks, but cont holds a single
                    ' value, so at most one of them runs per row. Each passes pkey and a final
                    ' argument of 2. When the generator returns True, the row found by pkey is set
                    ' to 'Enviado'; a False result leaves it pending and shows no message.
                    If cont = CDbl("1000") Then
                        If frm.GerarS1000(1, pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("1005") Then
                        ' GerarS1005 takes an extra False as its second argument; the rest matches
                        ' the call made for 1000.
                        If frm.GerarS1005(1, False, pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("1010") Then
                        ' CInt throws when the identifier in column 8 is not numeric. The outer
                        ' Catch then reports the error and ends the handler, and the row inserted above
                        ' stays pending.
                        If frm.GerarS1010(1, CInt(COD_IDENTIFICADOR), pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("1020") Then
                        If frm.GerarS1020(1, pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    ' For code 1200 the competency is read from arquivo_esocial_s_1200 by the
                    ' column 10 id, not taken from the list.
                    If cont = CDbl("1200") Then
                        sql = "Select * From arquivo_esocial_s_1200 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                ' Replace removes every hyphen, so stored text such as "yyyy-mm"
                                ' becomes "yyyymm". A null competencia cannot convert to String,
                                ' so the Catch reports it and leaves.
                                COMPETENCIA = Replace(RS_EVENTOS.Fields("competencia").Value, "-", "")
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                ' Closed before Exit Sub so the recordset is not left open when
                                ' the handler leaves from inside the Try.
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        ' Also covers a lookup that returned no row, since COMPETENCIA is cleared for
                        ' each row and then stays empty.
                        If COMPETENCIA = String.Empty Then
                            MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                        ' The third argument is 0 when column 13 reads exactly "MENSAL" and 1 for
                        ' any other text, including an empty cell. The comparison is
                        ' case-sensitive.
                        If TIPO_COMPETENCIA = "MENSAL" Then
                            If frm.GerarS1200(1, CInt(COD_IDENTIFICADOR), 0, COMPETENCIA, pkey, IDRecibo, 2) = True Then
                                sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                                classMySQL.Executar(sql, True, True, 0)
                            End If
                        Else
                            If frm.GerarS1200(1, CInt(COD_IDENTIFICADOR), 1, COMPETENCIA, pkey, IDRecibo, 2) = True Then
                                sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                                classMySQL.Executar(sql, True, True, 0)
                            End If
                        End If
                    End If

                    ' Code 1210 follows the same lookup and hyphen removal as 1200, using
                    ' arquivo_esocial_s_1210.
                    If cont = CDbl("1210") Then
                        sql = "Select * From arquivo_esocial_s_1210 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                COMPETENCIA = Replace(RS_EVENTOS.Fields("competencia").Value, "-", "")
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If COMPETENCIA = String.Empty Then
                            MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                        If TIPO_COMPETENCIA = "MENSAL" Then
                            ' GerarS1210 also receives TIPO_COMPETENCIA itself, after the 0 or 1
                            ' chosen the same way as for 1200.
                            If frm.GerarS1210(1, CInt(COD_IDENTIFICADOR), 0, COMPETENCIA, pkey, TIPO_COMPETENCIA, IDRecibo, 2) = True Then
                                sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                                classMySQL.Executar(sql, True, True, 0)
                            End If
                        Else
                            If frm.GerarS1210(1, CInt(COD_IDENTIFICADOR), 1, COMPETENCIA, pkey, TIPO_COMPETENCIA, IDRecibo, 2) = True Then
                                sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                                classMySQL.Executar(sql, True, True, 0)
                            End If
                        End If
                    End If

                    ' Code 1270 builds a year-month from data_envio rather than reading a
                    ' competency column.
                    If cont = CDbl("1270") Then
                        sql = "Select * From arquivo_esocial_s_1270 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                COMPETENCIA = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("data_envio").Value, 10)
                                ' Left keeps the first 10 characters of the date text, and the two
                                ' Mid calls rearrange them. The positions assume a dd/mm/yyyy
                                ' layout, so "dd/mm/yyyy hh:mm:ss" becomes "yyyy-mm". Text in
                                ' another layout gives other characters without raising an error.
                                COMPETENCIA = Microsoft.VisualBasic.Mid(COMPETENCIA, 7, 4) & "-" & Microsoft.VisualBasic.Mid(COMPETENCIA, 4, 2)
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        ' After a row was found, the rearranged text always contains at least the
                        ' hyphen, so this check only fires when the lookup returned no row.
                        If COMPETENCIA = String.Empty Then
                            MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                        ' GerarS1270 takes no identifier; it receives only the year-month, the
                        ' key, the receipt and the trailing 2.
                        If frm.GerarS1270(COMPETENCIA, pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    ' Code 1280 needs two values from its table row, the competency and the
                    ' apuracao value, and each has its own empty check below.
                    If cont = CDbl("1280") Then
                        sql = "Select * From arquivo_esocial_s_1280 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                ' The competency is cut to 10 characters but keeps its stored
                                ' form, unlike 1200 and 1210, which drop the hyphens.
                                COMPETENCIA = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("competencia").Value, 10)
                                ano_aquisicao_provento_ferias = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("apuracao").Value, 10)
                            Catch ex As Exception
                                MsgBox("Erro na obtenção das informações da tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If COMPETENCIA = String.Empty Then
                            MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                        If ano_aquisicao_provento_ferias = String.Empty Then
                            MsgBox("Erro na obtenção da apuração.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                            Exit Sub
                        End If

                        ' The apuracao text must be numeric for CInt. Otherwise, the outer Catch
                        ' reports the error and ends the handler, and the tracking row stays
                        ' pending.
                        If frm.GerarS1280(CInt(ano_aquisicao_provento_ferias), COMPETENCIA, pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2190") Then
                        ' Codes 2190, 2200, 2205 and 2206 need no table lookup. They pass the
                        ' column 8 identifier through CInt, together with the receipt.
                        If frm.GerarS2190(1, CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    'Cadastro de Trabalhador
                    If cont = CDbl("2200") Then
                        If frm.GerarS2200(1, CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2205") Then
                        If frm.GerarS2205(1, CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2206") Then
                        If frm.GerarS2206(1, CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    ' For code 2210 the identifier is replaced by the matricula stored with the
                    ' event, cut to 10 characters. If no row is found, the column 8 value stays in
                    ' use.
                    If cont = CDbl("2210") Then
                        sql = "Select * From arquivo_esocial_s_2210 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                COD_IDENTIFICADOR = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("matricula").Value, 10)
                            Catch ex As Exception
                                MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If frm.GerarS2210(1, CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2220") Then
                        sql = "Select * From arquivo_esocial_s_2220 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                ' COD_ORIGEM takes the matricula and COD_IDENTIFICADOR the
                                ' id_monitoramento_saude value, both cut to 10 characters. Both
                                ' are converted with CInt in the call below, matricula first.
                                COD_ORIGEM = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("matricula").Value, 10)
                                COD_IDENTIFICADOR = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("id_monitoramento_saude").Value, 10)
                            Catch ex As Exception
                                MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If frm.GerarS2220(CInt(COD_ORIGEM), CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2230") Then
                        sql = "Select * From arquivo_esocial_s_2230 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                ' Uses data_afastamento_retorno with the same dd/mm/yyyy
                                ' rearrangement as 1270, giving a "yyyy-mm" value.
                                COMPETENCIA = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("data_afastamento_retorno").Value, 10)
                                COMPETENCIA = Microsoft.VisualBasic.Mid(COMPETENCIA, 7, 4) & "-" & Microsoft.VisualBasic.Mid(COMPETENCIA, 4, 2)
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        ' Here the identifier is the first argument and the 1 comes second, and
                        ' GerarS2230 also receives TIPO_COMPETENCIA and the derived year-month.
                        If frm.GerarS2230(CInt(COD_IDENTIFICADOR), 1, pkey, TIPO_COMPETENCIA, COMPETENCIA, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2240") Then
                        sql = "Select * From arquivo_esocial_s_2240 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                ' The full matricula replaces the identifier, without the
                                ' 10-character cut used for 2210 and 2220.
                                COD_IDENTIFICADOR = RS_EVENTOS.Fields("matricula").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competência.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If frm.GerarS2240(CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2300") Then
                        ' Codes 2300, 2306 and 2399 pass the column 8 identifier as the first
                        ' argument, with no leading 1, and do no table lookup.
                        If frm.GerarS2300(CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2306") Then
                        If frm.GerarS2306(CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    If cont = CDbl("2399") Then
                        If frm.GerarS2399(CInt(COD_IDENTIFICADOR), pkey, IDRecibo, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    ' Codes 5002 and 5003 read both a year-month and the origin event from their
                    ' table row before generating.
                    If cont = CDbl("5002") Then
                        sql = "Select * From arquivo_esocial_s_5002 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                COMPETENCIA = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("data_retorno").Value, 10)
                                ' Rearranges data_retorno from dd/mm/yyyy into "yyyy-mm", as for
                                ' 1270.
                                COMPETENCIA = Microsoft.VisualBasic.Mid(COMPETENCIA, 7, 4) & "-" & Microsoft.VisualBasic.Mid(COMPETENCIA, 4, 2)
                                EVENTO_ORIGEM = RS_EVENTOS.Fields("evento_origem").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção das informações da tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        ' Here evento_origem also goes through CInt, so it must be numeric. Otherwise
                        ' the outer Catch reports the error and ends the handler.
                        If frm.GerarS5002(CInt(COD_IDENTIFICADOR), COMPETENCIA, 1, IDRecibo, CInt(EVENTO_ORIGEM), pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If

                    ' Mirrors the 5002 branch, using arquivo_esocial_s_5003 and GerarS5003 with
                    ' the same argument order.
                    If cont = CDbl("5003") Then
                        sql = "Select * From arquivo_esocial_s_5003 Where id = '" & EscaparSql(ID_EVENTO) & "' "
                        classMySQL.Consultar(sql, RS_EVENTOS, True, True)
                        If RS_EVENTOS.RecordCount > 0 Then
                            Try
                                COMPETENCIA = Microsoft.VisualBasic.Left(RS_EVENTOS.Fields("data_retorno").Value, 10)
                                COMPETENCIA = Microsoft.VisualBasic.Mid(COMPETENCIA, 7, 4) & "-" & Microsoft.VisualBasic.Mid(COMPETENCIA, 4, 2)
                                EVENTO_ORIGEM = RS_EVENTOS.Fields("evento_origem").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção das informações da tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                                RS_EVENTOS.Close()
                                Exit Sub
                            End Try
                        End If
                        If RS_EVENTOS IsNot Nothing Then
                            RS_EVENTOS.Close()
                        End If

                        If frm.GerarS5003(CInt(COD_IDENTIFICADOR), COMPETENCIA, 1, IDRecibo, CInt(EVENTO_ORIGEM), pkey, 2) = True Then
                            sql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                            classMySQL.Executar(sql, True, True, 0)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Reached by any exception not caught inside the loop, such as CInt on non-numeric
            ' text. The loop stops there, and earlier rows keep what was already written.
            MsgBox("Erro ao gerar o evento de retificação: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each backslash and each single quote so the value stays inside one quoted MySQL
    ''' string literal. For example, the text a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

#End Region

End Class
