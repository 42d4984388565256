' Manages the monthly payroll periods ("competências") kept in fechamento_competencia: it lists a
' year's months with their state, creates the twelve rows of a new year, and opens or closes the
' month selected in the list. The fechado column holds the state. New rows are written as 2 (not
' started), opening sets 0 and closing sets 1. The year typed in txtAno drives every query.
' Results are shown in lvFechamentos, and the open and close routines read their input back from
' that list by sub-item position. Database access goes through classMySQL.Consultar and
' classMySQL.Executar. The user recorded on each change comes from classPrincipal.usuario, and
' every successful write reloads the list through CarregarCompetencia.
Imports Modulos

''' <summary>
''' The form keeps no fields of its own. The selected year lives in txtAno, and the selected period
''' lives in the ListView item, whose text is the zero-padded id.
''' </summary>
Public Class FrmFechamento

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Starts on the current four-digit year so the list is filled as soon as the form opens.
    ''' </summary>
    Private Sub FrmFechamento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtAno.Text = Format(Date.Now, "yyyy")

        CarregarCompetencia()

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a user name or login can sit inside a quoted SQL
    ''' literal, e.g. a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String

        Return Replace(Replace(valor, "\", "\\"), "'", "''")

    End Function

    ''' <summary>
    ''' Rebuilds lvFechamentos from the rows of the year in txtAno. Item text is the id, then
    ''' sub-items 1 to 5 are month name, state text, month code, opening date and closing date.
    ''' AbrirCompetencia and FecharCompetencia read sub-items 1, 2 and 3 by index, so this order
    ''' must be kept.
    ''' </summary>
    Private Sub CarregarCompetencia()

        Try

            Dim strSql As String
            Dim rs As New ADODB.Recordset

            'Limpar a lista 
            lvFechamentos.Items.Clear()

            ' With no year there is nothing to filter on, so the user is sent back to the field
            ' and the list stays empty.
            If txtAno.Text = String.Empty Then
                MsgBox("Ano não foi informado.", vbCritical, "Folha.Net")
                txtAno.Focus()
                Exit Sub
            Else
                ' Months are stored as two-character codes '01' to '12' and are turned into
                ' Portuguese names inside the query.
                strSql = "Select id, "
                strSql = strSql + "case "
                strSql = strSql + "when mes='01' then 'Janeiro' "
                strSql = strSql + "when mes='02' then 'Fevereiro' "
                strSql = strSql + "when mes='03' then 'Março' "
                strSql = strSql + "when mes='04' then 'Abril' "
                strSql = strSql + "when mes='05' then 'Maio' "
                strSql = strSql + "when mes='06' then 'Junho' "
                strSql = strSql + "when mes='07' then 'Julho' "
                strSql = strSql + "when mes='08' then 'Agosto' "
                strSql = strSql + "when mes='09' then 'Setembro' "
                strSql = strSql + "when mes='10' then 'Outubro' "
                strSql = strSql + "when mes='11' then 'Novembro' "
                ' Any code not matched above, including an unexpected one, is shown as December.
                strSql = strSql + "else 'Dezembro' end as mes_texto, "

                strSql = strSql + "case "
                ' A NULL state is shown like 0 ("Não", open), 1 shows "Sim", and every other
                ' value, such as the 2 written for new rows, shows "Não iniciada".
                strSql = strSql + "when Ifnull(fechado,0)=0 then 'Não' "
                strSql = strSql + "when Ifnull(fechado,0)=1 then 'Sim' "
                strSql = strSql + "else 'Não iniciada' end as fechado, "

                strSql = strSql + "mes, abertura, fechamento "
                strSql = strSql + "From fechamento_competencia "
                ' The year is compared as a quoted string taken directly from the text box.
                strSql = strSql + "Where ano = '" & txtAno.Text & "' "
                ' Ordering by the two-digit text code keeps January to December in order, since
                ' '01' < '02' < … < '12' as text.
                strSql = strSql + "Order By mes "


                ' A failed query and a year with no rows both give the same "year not initialised"
                ' message.
                If classMySQL.Consultar(strSql, rs, True, True) Then
                    If rs.RecordCount > 0 Then
                        Do While rs.EOF = False
                            ' Ids are padded to four digits, e.g. 7 becomes "0007". CInt on this
                            ' text later recovers the number.
                            lvFechamentos.Items.Add(Format(rs.Fields("id").Value, "0000"))
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("mes_texto").Value).ToString)
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("fechado").Value).ToString)
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("mes").Value).ToString)
                            ' A NULL date becomes an empty cell rather than formatted text, so the
                            ' column count stays the same for every row.
                            If IsDBNull(rs.Fields("abertura").Value) = False Then
                                lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add(Format(rs.Fields("abertura").Value, "dd/MM/yyyy"))
                            Else
                                lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add("")
                            End If

                            If IsDBNull(rs.Fields("fechamento").Value) = False Then
                                lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add(Format(rs.Fields("fechamento").Value, "dd/MM/yyyy"))
                            Else
                                lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add("")
                            End If

                            rs.MoveNext()
                        Loop
                    Else
                        MsgBox("Ano não inicializado no sistema.", vbCritical, "Folha.Net")
                    End If
                Else
                    MsgBox("Ano não inicializado no sistema.", vbCritical, "Folha.Net")
                End If
            End If

            ' Closing is attempted even when the recordset was never opened, and any error from it
            ' is ignored so it cannot mask the main result.
            Try
                If Not rs Is Nothing Then rs.Close()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any other failure is only reported. The list may be left partly filled.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Repeats the empty-year check so the warning appears without clearing the list first.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click

        'Carregar as competências do ano informado
        If txtAno.Text = String.Empty Then
            MsgBox("Ano não foi informado.", vbCritical, "Folha.Net")
            txtAno.Focus()
            Exit Sub
        Else
            CarregarCompetencia()
        End If

    End Sub

    ''' <summary>
    ''' The "new" button opens the selected period rather than creating rows, which is done by
    ''' ToolStripButton1.
    ''' </summary>
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click

        Call AbrirCompetencia()


    End Sub

    ''' <summary>
    ''' Opens the selected period after three checks, in order: no period may be open anywhere, no
    ''' earlier period may still be unstarted, and the selected one must not be closed. Then it asks
    ''' for confirmation and records the opening date and user.
    ''' </summary>
    Private Sub AbrirCompetencia()

        Try
            'Existe competência em aberto?
            Dim strSql As String
            Dim sMes, sMesAtual, sCompAberto, sAno, sMesFechar As String
            Dim rs As New ADODB.Recordset
            ' This looks across all years, so at most one period can be open at a time through
            ' this screen.
            strSql = "Select * From fechamento_competencia Where fechado = 0 "
            If classMySQL.Consultar(strSql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    ' Only the first returned row is used to build the message.
                    sAno = (rs.Fields("ano").Value).ToString
                    If (rs.Fields("mes").Value).ToString = "01" Then
                        sMes = "Janeiro"
                    ElseIf (rs.Fields("mes").Value).ToString = "02" Then
                        sMes = "Fevereiro"
                    ElseIf (rs.Fields("mes").Value).ToString = "03" Then
                        sMes = "Março"
                    ElseIf (rs.Fields("mes").Value).ToString = "04" Then
                        sMes = "Abril"
                    ElseIf (rs.Fields("mes").Value).ToString = "05" Then
                        sMes = "Maio"
                    ElseIf (rs.Fields("mes").Value).ToString = "06" Then
                        sMes = "Junho"
                    ElseIf (rs.Fields("mes").Value).ToString = "07" Then
                        sMes = "Julho"
                    ElseIf (rs.Fields("mes").Value).ToString = "08" Then
                        sMes = "Agosto"
                    ElseIf (rs.Fields("mes").Value).ToString = "09" Then
                        sMes = "Setembro"
                    ElseIf (rs.Fields("mes").Value).ToString = "10" Then
                        sMes = "Outrubro"
                    ElseIf (rs.Fields("mes").Value).ToString = "11" Then
                        sMes = "Novembro"
                    Else
                        sMes = "Dezembro"
                    End If

                    ' Only the month is compared with today, not the year. Either branch stops the
                    ' opening, and the only difference is the wording of the message.
                    sMesAtual = Format(Date.Now, "MM")
                    If (rs.Fields("mes").Value).ToString = sMesAtual Then
                        MsgBox("Esta competência já está em aberto.", vbCritical, "Folha.Net")
                        txtAno.Focus()
                        rs.Close()
                        Exit Sub
                    Else
                        MsgBox("A competência de " & sMes.ToString.Trim.ToUpper & " / " & sAno.ToString.Trim.ToUpper & " esta em aberto, é necessário fechá-la para abrir outra competência.", vbCritical, "Folha.Net")
                        txtAno.Focus()
                        rs.Close()
                        Exit Sub
                    End If
                End If
            End If
            Try
                If Not rs Is Nothing Then rs.Close()
            Catch ex As Exception
            End Try


            'Abrir a competência selecionada
            If lvFechamentos.SelectedItems.Count > 0 Then


                ' Starts empty so the later check can tell whether a month name was actually read
                ' from the selection.
                sCompAberto = ""
                ' With several items selected, the last one's values are kept, while the id used
                ' below always comes from SelectedItems(0). With a single selection these are the
                ' same row.
                For Each itemAberto As ListViewItem In lvFechamentos.SelectedItems
                    ' Faça o que você quiser com cada item selecionado
                    sCompAberto = itemAberto.SubItems(1).Text
                    sMesFechar = itemAberto.SubItems(3).Text

                Next


                'Verificar se existe alguma competência anterior à esta que ainda não foi aberta
                strSql = "Select * From fechamento_competencia Where fechado = 2 and id < " & CInt(lvFechamentos.SelectedItems(0).Text)
                ' A lower id is treated as an earlier period. For example, selecting 0005 while
                ' 0004 still has state 2 stops here and names the first such row returned,
                ' whatever its year.
                If classMySQL.Consultar(strSql, rs, True, True) Then
                    If rs.RecordCount > 0 Then
                        sAno = (rs.Fields("ano").Value).ToString
                        If (rs.Fields("mes").Value).ToString = "01" Then
                            sMes = "Janeiro"
                        ElseIf (rs.Fields("mes").Value).ToString = "02" Then
                            sMes = "Fevereiro"
                        ElseIf (rs.Fields("mes").Value).ToString = "03" Then
                            sMes = "Março"
                        ElseIf (rs.Fields("mes").Value).ToString = "04" Then
                            sMes = "Abril"
                        ElseIf (rs.Fields("mes").Value).ToString = "05" Then
                            sMes = "Maio"
                        ElseIf (rs.Fields("mes").Value).ToString = "06" Then
                            sMes = "Junho"
                        ElseIf (rs.Fields("mes").Value).ToString = "07" Then
                            sMes = "Julho"
                        ElseIf (rs.Fields("mes").Value).ToString = "08" Then
                            sMes = "Agosto"
                        ElseIf (rs.Fields("mes").Value).ToString = "09" Then
                            sMes = "Setembro"
                        ElseIf (rs.Fields("mes").Value).ToString = "10" Then
                            sMes = "Outrubro"
                        ElseIf (rs.Fields("mes").Value).ToString = "11" Then
                            sMes = "Novembro"
                        Else
                            sMes = "Dezembro"
                        End If

                        ' Stops the opening so periods are started in id order.
                        MsgBox("A competência de " & sMes.ToString.Trim.ToUpper & " / " & sAno.ToString.Trim.ToUpper & " não foi aberta, é necessário abrir uma competência anterior e fechá-la antes de executar essa competência.", vbCritical, "Folha.Net")
                        txtAno.Focus()
                        rs.Close()
                        Exit Sub
                    End If
                End If
                Try
                    If Not rs Is Nothing Then rs.Close()
                Catch ex As Exception
                End Try




                'Ok, tudo OK, então podemos executar a competência
                If sCompAberto <> String.Empty Then
                    ' Reads the state text shown in the list, not the database, so the check
                    ' reflects the last reload.
                    If lvFechamentos.SelectedItems(0).SubItems(2).Text = "Sim" Then
                        MsgBox("A competência selecionada já está fechada.", vbCritical, "Folha.Net")
                        txtAno.Focus()
                        Exit Sub
                    End If
                    ' Answering No leaves the row untouched.
                    If MsgBox("Deseja realmente abrir a competência de " & sCompAberto.ToString.Trim.ToUpper & "?", vbQuestion + vbYesNo, "Abrir competência.") = vbNo Then
                        Exit Sub
                    End If
                    ' Sets state 0 and stamps the opening with today's date as yyyy-MM-dd plus the
                    ' current user's name, id and login. The name and login are escaped, and the
                    ' id is written unquoted as a number.
                    strSql = "Update fechamento_competencia set "
                    strSql = strSql + "fechado = 0, "
                    strSql = strSql + "abertura = '" & Format(Date.Now, "yyyy-MM-dd") & "', "
                    strSql = strSql + "nome_abertura = '" & EscaparSql(classPrincipal.usuario.nome) & "', "
                    strSql = strSql + "cod_usuario_abertura = " & classPrincipal.usuario.id & ", "
                    strSql = strSql + "login_usuario_abertura = '" & EscaparSql(classPrincipal.usuario.login) & "' "
                    strSql = strSql + "Where id = " & CInt(lvFechamentos.SelectedItems(0).Text)
                    ' On failure the list is not reloaded, so it still shows the previous state.
                    If classMySQL.Executar(strSql, True, True, 0) = False Then
                        MsgBox("Problemas ao abrir a competência.", vbExclamation, "Processo cancelado")
                        Exit Sub
                    End If
                    MsgBox("Competência de " & sCompAberto.ToString.Trim.ToUpper & " aberta.", vbInformation + vbOKOnly, "OK")
                    ' Reload so the new state and opening date appear in the list.
                    CarregarCompetencia()

                Else
                    ' Reached when the selected item's month-name cell is empty.
                    MsgBox("Problemas ao abrir a competência.", vbExclamation, "Processo cancelado")
                    Exit Sub
                End If


            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The "efetivar" button performs the closing of the selected period.
    ''' </summary>
    Private Sub btEfetivar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEfetivar.Click

        Call FecharCompetencia()


    End Sub

    Private Sub txtAno_LostFocus(sender As Object, e As EventArgs) Handles txtAno.LostFocus

        ' Compares the two years as text. For four-digit years this matches numeric order. A later
        ' year is reset to the current one, and the list is reloaded.
        If txtAno.Text > Format(Date.Now, "yyyy") Then
            MsgBox("Não é possível pesquisar um ano maior que o ano corrente.", vbExclamation, "Processo cancelado")
            txtAno.Text = Format(Date.Now, "yyyy")
            CarregarCompetencia()
        End If

    End Sub


    ''' <summary>
    ''' Closes the selected period. It reads the row's stored state from the database, stops on 2 or
    ''' 1, asks for confirmation, then sets state 1 with the closing date and user. Nothing happens
    ''' when no item is selected.
    ''' </summary>
    Private Sub FecharCompetencia()
        Try
            Dim strSql As String
            Dim rs As New ADODB.Recordset
            Dim sCompAberta, sMesFechar As String

            ' Both start empty so a selection with an empty month-name cell falls to the error
            ' branch below.
            sCompAberta = String.Empty
            sMesFechar = String.Empty
            If lvFechamentos.SelectedItems.Count > 0 Then

                'Verificar está competência já está fechada, não permitir execução em caso afirmativo.
                For Each itemAberto As ListViewItem In lvFechamentos.SelectedItems
                    ' Faça o que você quiser com cada item selecionado
                    sCompAberta = itemAberto.SubItems(1).Text
                    sMesFechar = itemAberto.SubItems(3).Text

                Next

                ' The id comes from the first selected item's text, e.g. "0012" becomes 12.
                strSql = "Select * From fechamento_competencia Where id = " & CInt(lvFechamentos.SelectedItems(0).Text)
                If classMySQL.Consultar(strSql, rs, True, True) Then
                    If rs.RecordCount > 0 Then
                        ' The stored state is converted to text and compared as text. State
                        ' 2 (never opened) or 1 (already closed) stops the close. Otherwise,
                        ' including when the lookup returns no row, the close goes ahead.
                        If (rs.Fields("fechado").Value).ToString = "2" Then
                            MsgBox("A competência selecionada ainda não foi aberta.", vbCritical, "Folha.Net")
                            txtAno.Focus()
                            Exit Sub
                        End If

                        If (rs.Fields("fechado").Value).ToString = "1" Then
                            MsgBox("A competência selecionada já está fechada.", vbCritical, "Folha.Net")
                            txtAno.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                Try
                    If Not rs Is Nothing Then rs.Close()
                Catch ex As Exception
                End Try


                ' The confirmation uses the month name shown in the list.
                If sCompAberta <> String.Empty Then
                    If MsgBox("Deseja realmente fechar a competência de " & sCompAberta.ToString.Trim.ToUpper & "?", vbQuestion + vbYesNo, "Fechar competência") = vbNo Then
                        Exit Sub
                    End If

                    ' Mirrors the opening update, but writes state 1 and the fechamento columns,
                    ' leaving the abertura columns as they were.
                    strSql = "Update fechamento_competencia set "
                    strSql = strSql + "fechado = 1, "
                    strSql = strSql + "fechamento = '" & Format(Date.Now, "yyyy-MM-dd") & "', "
                    strSql = strSql + "nome_fechamento = '" & EscaparSql(classPrincipal.usuario.nome) & "', "
                    strSql = strSql + "cod_usuario_fechamento = " & classPrincipal.usuario.id & ", "
                    strSql = strSql + "login_usuario_fechamento = '" & EscaparSql(classPrincipal.usuario.login) & "' "
                    strSql = strSql + "Where id = " & CInt(lvFechamentos.SelectedItems(0).Text)
                    ' A failed update ends here without reloading the list.
                    If classMySQL.Executar(strSql, True, True, 0) = False Then
                        MsgBox("Problemas ao abrir a competência.", vbExclamation, "Processo cancelado")
                        Exit Sub
                    End If
                    MsgBox("Competência de " & sCompAberta.ToString.Trim.ToUpper & " fechada.", vbInformation + vbOKOnly, "OK")
                    ' Reload so the row now shows "Sim" and its closing date.
                    CarregarCompetencia()
                Else
                    MsgBox("Problemas ao fechar a competência.", vbExclamation, "Processo cancelado")
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar button that creates the twelve periods of the year typed in txtAno.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Call criarCompetenciaAno()

    End Sub

    ''' <summary>
    ''' Creates the twelve periods of the typed year only when that year has no rows yet, then shows
    ''' the new rows. The list is cleared first, so it stays empty on the error paths.
    ''' </summary>
    Private Sub criarCompetenciaAno()

        Try

            Dim strSql As String
            Dim rs As New ADODB.Recordset
            Dim bExistePesquisa As Boolean = False
            Dim iMes As Integer = 0
            'Limpar a lista 
            lvFechamentos.Items.Clear()

            If txtAno.Text = String.Empty Then
                MsgBox("Ano não foi informado.", vbCritical, "Folha.Net")
                txtAno.Focus()
                Exit Sub
            Else
                'Verificar se já existe esse ano cadastrado na base de dados.
                strSql = "Select * From fechamento_competencia Where ano ='" & txtAno.Text & "' "
                ' A failed query counts the same as "no rows", so the inserts below still run.
                If classMySQL.Consultar(strSql, rs, True, True) Then
                    If rs.RecordCount > 0 Then
                        bExistePesquisa = True
                    Else
                        bExistePesquisa = False
                    End If
                Else
                    bExistePesquisa = False
                End If
                Try
                    If Not rs Is Nothing Then rs.Close()
                Catch ex As Exception
                End Try

                ' Any existing row for the year, even a single month, blocks the creation of all
                ' twelve.
                If bExistePesquisa = False Then
                    iMes = 0
                    ' The counter runs from 1 to 12, and PadLeft turns it into the stored code,
                    ' e.g. 3 becomes "03" and 12 stays "12".
                    For i As Integer = 0 To 11
                        iMes += 1

                        ' Each month starts in state 2, which CarregarCompetencia shows as "Não
                        ' iniciada". The year is written unquoted here, while the queries compare
                        ' it as a quoted string.
                        strSql = "Insert Into fechamento_competencia (fechado, ano, mes) Values (2, " & txtAno.Text & ", '" & iMes.ToString.PadLeft(2, "0"c) & "') "
                        ' The return value is ignored, so the loop goes through all twelve months
                        ' whatever happens to each insert.
                        classMySQL.Executar(strSql, True, True, 0)
                    Next

                Else
                    MsgBox("Já existe esse ano cadastrado na base de dados.", vbCritical, "Folha.Net")
                    Exit Sub
                End If


                ' Same month and state mapping as CarregarCompetencia, without the dates, since
                ' new rows have none.
                strSql = "Select id, "
                strSql = strSql + "case "
                strSql = strSql + "when mes='01' then 'Janeiro' "
                strSql = strSql + "when mes='02' then 'Fevereiro' "
                strSql = strSql + "when mes='03' then 'Março' "
                strSql = strSql + "when mes='04' then 'Abril' "
                strSql = strSql + "when mes='05' then 'Maio' "
                strSql = strSql + "when mes='06' then 'Junho' "
                strSql = strSql + "when mes='07' then 'Julho' "
                strSql = strSql + "when mes='08' then 'Agosto' "
                strSql = strSql + "when mes='09' then 'Setembro' "
                strSql = strSql + "when mes='10' then 'Outubro' "
                strSql = strSql + "when mes='11' then 'Novembro' "
                strSql = strSql + "else 'Dezembro' end as mes_texto, "

                strSql = strSql + "case "
                strSql = strSql + "when Ifnull(fechado,0)=0 then 'Não' "
                strSql = strSql + "when Ifnull(fechado,0)=1 then 'Sim' "
                strSql = strSql + "else 'Não iniciada' end as fechado, "

                strSql = strSql + "mes "
                strSql = strSql + "From fechamento_competencia "
                strSql = strSql + "Where ano = '" & txtAno.Text & "' "
                strSql = strSql + "Order By mes "


                ' Fills only the id, month name, state and month code columns. A later reload
                ' through CarregarCompetencia adds the date columns.
                If classMySQL.Consultar(strSql, rs, True, True) Then
                    If rs.RecordCount > 0 Then
                        Do While rs.EOF = False
                            lvFechamentos.Items.Add(Format(rs.Fields("id").Value, "0000"))
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("mes_texto").Value).ToString)
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("fechado").Value).ToString)
                            lvFechamentos.Items(lvFechamentos.Items.Count - 1).SubItems.Add((rs.Fields("mes").Value).ToString)
                            rs.MoveNext()
                        Loop
                    End If
                End If
            End If

            ' The close error is swallowed, as in the other routines.
            Try
                If Not rs Is Nothing Then rs.Close()
            Catch ex As Exception
            End Try


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
