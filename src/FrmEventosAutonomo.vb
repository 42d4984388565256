' A Windows Forms screen that records payroll events, either a provento or a desconto, for an
' autônomo in one reference month. The user first loads a worker by typing a code or using the
' generic search form, then picks an event the same way. The reference text is kept as MMyyyy, and
' each query rearranges it into the yyyyMM value stored in ano_mes. Adding an event runs the field
' checks, then a check that the worker has no row yet for that month, then the insert; the
' insert's outcome comes back through the eventoSalvo field before the list is reloaded.
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Apoio.UI
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports folha.NET.modVariavelPesq

Public Class FrmEventosAutonomo

    ''' <summary>
    ''' Set by AddEvento from the result of classMySQL.Executar and read by btnAdicionar_Click right
    ''' after that call, so the success message and list refresh happen only when the insert
    ''' succeeded.
    ''' </summary>
    Private eventoSalvo As Boolean

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub FrmEventosAutonomo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dataAtual As Date
        dataAtual = Date.Now

        ' Two-digit month followed by the four-digit year; every method that slices this text with
        ' Mid depends on that layout.
        txtMesAnoReferencia.Text = Format(dataAtual, "MM") & Format(dataAtual, "yyyy")


    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        ' Enter on an empty code resets the form, while Enter on a numeric code runs the lookup
        ' and suppresses the key so it goes no further; any other text is ignored.
        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigoEvento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEvento.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoEvento, False)
    End Sub

    Private Sub txtCodigoEvento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEvento.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoEvento.Text.Trim = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoEvento.Text) Then
                e.SuppressKeyPress = True
                LocalizarEvento(txtCodigoEvento.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesEvento()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' Resetting the worker clears the whole form and then the event fields, which puts the
    ''' reference month back to the current one.
    ''' </summary>
    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        Dim dataAtual As Date

        LimparForm(Me)
        dataAtual = Date.Now
        txtMesAnoReferencia.Text = Format(dataAtual, "MM") & Format(dataAtual, "yyyy")
        limparCampos()
    End Sub

    Private Sub btLimparEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparEvento.Click
        limparCampos()
    End Sub

    Private Sub PesquisaSimples()
        With New frmPesquisaSimples
            .p1FormOrigem = Me
            ' Localizar and LocalizarEvento are left non-private and their names are passed here
            ' as strings, so renaming either method means changing the matching string too.
            .p2MetodoOrigem = "Localizar"
            .p5OrdemListagem = "`id`,`nome`"
            .p3Tabela = "autonomo"
            .p6Colunas = autonomoPesqP6
            .p7ColunasLista = autonomoPesqP7
            .p8ColunasFiltro = autonomoPesqP8
            .Show(Me)
        End With
    End Sub

    ''' <summary>
    ''' The text passed in is converted to Double. When a row is found, the name and stored id are
    ''' written back and the month's events are loaded; when no row is found, the fields and list
    ''' stay as they were.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim strSQL As String = ""
        Dim rsLocal As New Recordset
        Dim rsLocal2 As New Recordset

        strSQL = "SELECT id, nome FROM autonomo WHERE id = " & id & " "
        If classMySQL.Consultar(strSQL, rsLocal, True, True) Then
            If rsLocal.RecordCount > 0 Then
                txtNome.Text = rsLocal("nome").Value.ToString()
                txtCodigoColaborador.Text = rsLocal("id").Value.ToString()
                LocalizarEventosAtuais()
            End If
        End If
    End Sub

    Private Sub LocalizarEventosAtuais()
        Dim lvItem As ListViewItem = New ListViewItem
        Dim strSQL As String
        Dim rsAutonomoEvento As Recordset = New Recordset
        Dim mesAno As Integer

        ' Characters 3–6 (year) are joined to characters 1–2 (month) and Val turns them into a
        ' yyyyMM number, e.g. "123456" gives "3456" & "12", which is 345612.
        mesAno = Val(Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2))

        strSQL = "SELECT * "
        strSQL = strSQL & "FROM autonomo_evento "
        strSQL = strSQL & "WHERE id_autonomo = " & Val(txtCodigoColaborador.Text) & " "
        strSQL = strSQL & "AND ano_mes = " & mesAno

        ' The list is cleared before the query runs, so a failed query or an empty result leaves
        ' it empty rather than stale.
        lv.Items.Clear()

        If classMySQL.Consultar(strSQL, rsAutonomoEvento, True, True) Then
            Do While Not rsAutonomoEvento.EOF
                ' The event code is shown zero-padded to five digits; btnRemover reads this text
                ' back as the id, and the numeric conversion drops the leading zeros.
                lvItem = lv.Items.Add(Format(rsAutonomoEvento("id_evento").Value, "00000"))
                lvItem.SubItems.Add(rsAutonomoEvento("descricao").Value)
                lvItem.SubItems.Add(Format(rsAutonomoEvento("quantidade").Value, "Standard"))
                lvItem.SubItems.Add(Format(rsAutonomoEvento("valor").Value, "Standard"))
                ' Only "D" is shown as Desconto; any other tipo value is listed as Provento.
                If rsAutonomoEvento("tipo").Value = "D" Then
                    lvItem.SubItems.Add("Desconto")
                Else
                    lvItem.SubItems.Add("Provento")
                End If
                lvItem.SubItems.Add("Valor (R$)")

                rsAutonomoEvento.MoveNext()
            Loop
        End If
    End Sub

    Private Sub PesquisaSimplesEvento()
        With New frmPesquisaSimples
            .p1FormOrigem = Me
            .p2MetodoOrigem = "LocalizarEvento"
            .p3Tabela = "evento"
            .p5OrdemListagem = "`id`,`descricao`"
            .p6Colunas = eventoPesqP6
            .p7ColunasLista = eventoPesqP7
            .p8ColunasFiltro = eventoPesqP8
            .Show(Me)
        End With
    End Sub

    ''' <summary>
    ''' The type label is made visible and the value is reset to "0,00" even when no event matches.
    ''' Here provento = 1 means Provento in blue, and anything else means Desconto in red. Focus
    ''' returns to the code box with its text selected so the user can type another code.
    ''' </summary>
    Sub LocalizarEvento(ByVal id As Double)
        Dim strSQL As String = "Select * from evento where id=" & id
        Dim rsLocal As New Recordset

        lblTipoOperacao.Visible = True
        txtValor.Text = "0,00"

        If classMySQL.Consultar(strSQL, rsLocal, True, True) Then
            If rsLocal.RecordCount > 0 Then
                txtCodigoEvento.Text = Format(id, "00000")
                txtEvento.Text = rsLocal("descricao").Value & ""
                If rsLocal("provento").Value = 1 Then
                    lblTipoOperacao.Text = "Provento"
                    lblTipoOperacao.ForeColor = Color.Blue
                Else
                    lblTipoOperacao.Text = "Desconto"
                    lblTipoOperacao.ForeColor = Color.Red
                End If
            End If
        End If

        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()
    End Sub

    Private Sub btPesqEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqEvento.Click
        PesquisaSimplesEvento()
    End Sub

    Private Sub DelEvento(ByVal id As Double, ByVal id_autonomo As Double)
        ' The month is derived exactly as in LocalizarEventosAtuais, so the delete targets the
        ' same ano_mes rows the list was filled from.
        Dim strDel As String = "delete from autonomo_evento where id_autonomo =" & id_autonomo & " And id_evento=" & id & " And ano_mes=" & Val(Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2))
        classMySQL.Executar(strDel, True, True, 0)
    End Sub

    Private Sub btnRemover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemover.Click
        If lv.SelectedItems.Count > 0 Then
            Dim MensagemExcluir As MsgBoxResult
            MensagemExcluir = MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir evento")
            If MensagemExcluir = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Each selected row is deleted from autonomo_evento using its first column, the padded
            ' event code, and is then removed from the list.
            For Each selectedItemAux As ListViewItem In lv.SelectedItems
                DelEvento(selectedItemAux.SubItems(0).Text, txtCodigoColaborador.Text)
                selectedItemAux.Remove()
            Next
        Else
            MsgBox("Selecione o evento para remover.", MsgBoxStyle.Exclamation, "Folha.Net")
        End If
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    Private Sub txtMesAnoReferencia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMesAnoReferencia.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the month box reloads the current worker so the list reflects the newly
            ' typed month.
            If txtCodigoColaborador.Text.Trim <> "" Then
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        End If
    End Sub

    Private Sub txtMesAnoReferencia_LostFocus(sender As Object, e As EventArgs) Handles txtMesAnoReferencia.LostFocus
        ' Leaving the month box also reloads the list, keeping the listed events in step with the
        ' month that deletes and inserts will use.
        If (txtCodigoColaborador.Text.Trim <> "") Then
            Localizar(txtCodigoColaborador.Text)
        End If
    End Sub

    Private Sub limparCampos()
        Dim dataHora As Date
        dataHora = Date.Now


        txtCodigoEvento.Text = ""
        txtEvento.Text = ""
        lblTipoOperacao.Visible = False
        ' The comma decimal form matches AddEvento, which swaps the comma for a dot before
        ' parsing.
        txtValor.Text = "0,00"
        txtMesAnoReferencia.Text = Format(dataHora, "MM") & Format(dataHora, "yyyy")

    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        Dim mensagem As String = ""

        If (Not VerificarCampos(mensagem)) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Folha.Net")
            Exit Sub
        End If

        mensagem = ""
        If (Not VerificarEventExistente(mensagem)) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Folha.Net")
            Exit Sub
        End If

        ' The worker code text is converted to Integer for AddEvento.
        AddEvento(txtCodigoColaborador.Text)
        If Not eventoSalvo Then
            Exit Sub
        End If

        MsgBox("Evento salvo com sucesso.", MsgBoxStyle.Information, "Folha.Net")

        ' limparCampos resets the reference month to the current one before the reload, so after a
        ' save the list shows the current month's events.
        limparCampos()
        LocalizarEventosAtuais()
    End Sub

    ''' <summary>
    ''' Every check runs, but each failure overwrites mensagem, so only the last failing check is
    ''' reported. For example, an empty event code together with a zero value shows only the
    ''' zero-value message.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean

        VerificarCampos = True

        If Not (txtCodigoColaborador.Text.Trim.Length > 0) Then
            mensagem = "Código do autônomo é obrigatório." + vbNewLine
            VerificarCampos = False
        End If

        If Not (txtCodigoEvento.Text.Length > 0) Then
            mensagem = "Código do evento é obrigatório." + vbNewLine
            VerificarCampos = False
        End If


        If Not (txtValor.Text.Length > 0) Then
            mensagem = "Valor do evento é obrigatório." + vbNewLine
            VerificarCampos = False
        Else
            ' The text is compared with the number 0 through Visual Basic's implicit conversion of
            ' the string.
            If txtValor.Text = 0 Then
                mensagem = "Valor não pode ser zero(0)." + vbNewLine
                VerificarCampos = False
            End If
        End If

        If Not (txtMesAnoReferencia.Text.Length > 0) Then
            mensagem = "Mês/Ano de referência é obrigatório." + vbNewLine
            VerificarCampos = False
        End If

    End Function

    ''' <summary>
    ''' The insert uses MySQL's SET form. ano_mes is written as the raw yyyyMM text, and quantidade
    ''' is always 1.
    ''' </summary>
    Private Sub AddEvento(ByVal id_autonomo As Integer)
        Dim lvItem As ListViewItem = New ListViewItem

        Dim strSQL As String = "insert into autonomo_evento Set "
        strSQL &= "ano_mes=" & Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2) & ","
        strSQL &= "id_autonomo=" & id_autonomo & ","
        strSQL &= "id_evento=" & Val(txtCodigoEvento.Text) & ","
        ' Backslashes are doubled before quotes so the quote escaping is not undone; e.g. O'Neil
        ' becomes O''Neil.
        strSQL &= "descricao='" & txtEvento.Text.Replace("\", "\\").Replace("'", "''") & "',"
        strSQL &= "quantidade=1,"
        ' The comma is replaced by a dot and the value is parsed and re-printed with the invariant
        ' culture, so "12,50" becomes 12.5 in the SQL.
        strSQL &= "valor=" & Double.Parse(txtValor.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        ' tipo is copied by subquery from the evento row, not from the label shown on screen.
        strSQL &= "tipo=(select tipo from evento where id=" & Val(txtCodigoEvento.Text) & ")"

        eventoSalvo = classMySQL.Executar(strSQL, True, True, 0)
        If Not eventoSalvo Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Any existing row for this worker and month blocks the insert, whatever its event code, so a
    ''' worker gets one event per month. If the query itself fails, the check passes.
    ''' </summary>
    Private Function VerificarEventExistente(ByRef mensagem As String) As Boolean
        VerificarEventExistente = True

        Dim strSQL As String
        Dim rsAutonomoEvento As Recordset = New Recordset
        strSQL = "select * from autonomo_evento where id_autonomo=" & Val(txtCodigoColaborador.Text) & " and ano_mes = '" & Mid(txtMesAnoReferencia.Text, 3, 4) & (Mid(txtMesAnoReferencia.Text, 1, 2)) & "'"
        If classMySQL.Consultar(strSQL, rsAutonomoEvento, True, True) Then
            If rsAutonomoEvento.RecordCount > 0 Then
                mensagem = "Já existe um evento para esse autônomo nessa data de referência." + vbNewLine
                VerificarEventExistente = False
            End If
        End If
    End Function

End Class
