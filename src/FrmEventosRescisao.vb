' Implements a form for maintaining the termination (rescisão) events of one collaborator for one
' reference month, stored in the rescisao_evento table. A collaborator is chosen by code or
' through the shared search form, which calls back into Localizar; that fills the name and loads
' the month's events into the list. An event is picked the same way through LocalizarEvento, which
' shows its calculation and operation type and default quantity and value. Adding inserts a row
' and appends it to the list; removing deletes the selected rows. The month text is reordered into
' a year-month key everywhere it reaches the database.
Imports Modulos.classPrincipal, Modulos.classMySQL

Public Class FrmEventosRescisao

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    '---- OPERAÇÕES COM COLABORADOR ----
    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    ''' <summary>
    ''' Enter on an empty code clears collaborator and event; a numeric code suppresses the key and
    ''' loads that collaborator. IsNumeric guards the implicit text-to-Double conversion of the
    ''' argument.
    ''' </summary>
    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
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

    Private Sub btPesqColaborador_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    Private Sub PesquisaSimples()
        Dim p As New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = Me
        ' The search form is handed this form and the name of its public Localizar method as a
        ' string, so that method's name and signature are tied to this setting.
        p.p2MetodoOrigem = "Localizar"
        p.p5OrdemListagem = "`id`,`nome`"
        p.p3Tabela = "colaborador"
        p.p6Colunas = colaboradorPesqP6
        p.p7ColunasLista = colaboradorPesqP7
        p.p8ColunasFiltro = colaboradorPesqP8
        p.Show(Me)
    End Sub

    ''' <summary>
    ''' LimparForm runs first, so an unknown code leaves the form cleared. The code box is filled
    ''' before LocalizarEventosAtuais because that method reads the collaborator from it.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim sql As String = ""
        Dim rsx As New ADODB.Recordset
        Dim aux As New ADODB.Recordset
        LimparForm(Me)

        sql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        If Consultar(sql, rsx, True, True) = True Then
            If rsx.RecordCount > 0 Then
                txtNome.Text = rsx.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = rsx.Fields("id").Value.ToString
                LocalizarEventosAtuais()
            End If
        End If
    End Sub

    Private Sub LocalizarEventosAtuais()
        Dim vItem As New ListViewItem
        Dim sqlEventosAtuais As String
        Dim rsEventosAtuais As New ADODB.Recordset
        Dim strAnoMes As String
        ' Turns the MMYYYY month text into the YYYYMM key used in ano_mes. For example, "032024"
        ' gives "2024" followed by "03", which is "202403".
        strAnoMes = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)

        sqlEventosAtuais = "SELECT * FROM rescisao_evento "
        ' Val returns 0 for an empty code box, so with no collaborator the query simply matches
        ' nothing.
        sqlEventosAtuais &= "WHERE id_colaborador = " & Val(txtCodigoColaborador.Text) & " AND ano_mes = '" & strAnoMes & "'"


        lv.Items.Clear()
        If Consultar(sqlEventosAtuais, rsEventosAtuais, True, True) = True Then
            Do Until rsEventosAtuais.EOF
                ' Event codes are shown zero-padded to five digits, for example 42 becomes
                ' "00042". DelEvento reads this text back as a number.
                vItem = lv.Items.Add(Format(rsEventosAtuais.Fields("id_evento").Value, "00000"))
                vItem.SubItems.Add(rsEventosAtuais.Fields("descricao").Value)
                vItem.SubItems.Add(Format(rsEventosAtuais.Fields("quantidade").Value, "Standard"))
                vItem.SubItems.Add(Format(rsEventosAtuais.Fields("valor").Value, "Standard"))

                If rsEventosAtuais.Fields("tipo_calculo").Value = "P" Then
                    vItem.SubItems.Add("Percentual (%)")
                Else
                    vItem.SubItems.Add("Valor (R$)")
                End If

                ' The operation label comes from the stored tipo letter here, while
                ' LocalizarEvento derives it from the evento table's provento flag. Both produce
                ' the same two labels.
                If rsEventosAtuais.Fields("tipo").Value = "D" Then
                    vItem.SubItems.Add("Desconto")
                Else
                    vItem.SubItems.Add("Provento")
                End If

                rsEventosAtuais.MoveNext()
            Loop
        End If
    End Sub

    '---- OPERAÇÕES COM EVENTOS ----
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

    Private Sub btLimparEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparEvento.Click
        limparEvento()
    End Sub

    Private Sub PesquisaSimplesEvento()
        Dim p As New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = Me
        p.p2MetodoOrigem = "LocalizarEvento"
        p.p3Tabela = "evento"
        p.p5OrdemListagem = "`id`,`descricao`"
        p.p6Colunas = eventoPesqP6
        p.p7ColunasLista = eventoPesqP7
        p.p8ColunasFiltro = eventoPesqP8
        p.Show(Me)
    End Sub

    ''' <summary>
    ''' Also invoked by name from the search form, through the "LocalizarEvento" string. Descriptive
    ''' labels and the quantity and value boxes are only made visible once an event is found;
    ''' limparEvento hides them again.
    ''' </summary>
    Public Sub LocalizarEvento(id As Double)
        Dim sql As String = "select * from evento where id=" & id
        Dim rs As New ADODB.Recordset
        limparEvento()
        If Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigoEvento.Text = Format(id, "00000")
                ' Appending "" turns a DBNull description into an empty string instead of failing.
                txtEvento.Text = rs.Fields("descricao").Value & ""

                lblTipo.Visible = True
                lblQuantidade.Visible = True
                lblValor.Visible = True
                txtValor.Visible = True
                txtQuantEvento.Visible = True
                lblTipoOperacao.Visible = True

                If rs.Fields("tipo_calculo").Value = "P" Then
                    lblTipo.Text = "Percentual (%)"
                Else
                    lblTipo.Text = "Valor (R$)"
                End If


                If rs.Fields("provento").Value = 1 Then
                    lblTipoOperacao.Text = "Provento"
                    lblTipoOperacao.ForeColor = Color.Blue
                Else
                    lblTipoOperacao.Text = "Desconto"
                    lblTipoOperacao.ForeColor = Color.Red
                End If

                txtQuantEvento.Text = "1"
                ' A null default value becomes "0", which VerificarCampos then rejects until the
                ' user types a value.
                If IsDBNull(rs.Fields("valor").Value) = False Then
                    txtValor.Text = Format(rs.Fields("valor").Value, "Standard")
                Else
                    txtValor.Text = "0"
                End If
            End If
        End If
        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        LimparForm(Me)
        limparEvento()
    End Sub

    Private Sub btnRemover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemover.Click
        If lv.SelectedItems.Count > 0 Then
            If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir evento") = MsgBoxResult.No Then Exit Sub

            ' Each selected row is deleted in the database and then removed from the list, using
            ' the zero-padded code in its first column and the current collaborator and month.
            For Each i As ListViewItem In lv.SelectedItems
                DelEvento(CDbl(i.SubItems(0).Text), CDbl(txtCodigoColaborador.Text))
                i.Remove()
            Next

        End If
    End Sub

    Private Sub DelEvento(id As Double, id_colaborador As Double)
        Dim sql As String
        ' Builds the same YYYYMM key as the other queries. The concatenated text passes through an
        ' Integer and is then placed back in quotes.
        Dim AnoMes As Integer = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)
        sql = "delete from rescisao_evento where id_colaborador=" & id_colaborador & " and id_evento=" & id & " and ano_mes ='" & AnoMes & "'"
        Executar(sql, True, True, 0)
    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        Dim msg As String = ""
        ' All validation messages are collected first, so the user sees every missing field in one
        ' box.
        If VerificarCampos(msg) = False Then
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
            Exit Sub
        Else
            ' AddEvento reports its outcome only through the eventoSalvo field, so that field must
            ' be read right after this call. On failure AddEvento has already shown its own
            ' message.
            AddEvento(txtCodigoColaborador.Text)
            If eventoSalvo = False Then Exit Sub
            MsgBox("Evento salvo com sucesso.", MsgBoxStyle.Information, "Folha.Net")

            Dim itm As New ListViewItem
            ' The new list row is built from the form's fields and labels, not re-read from the
            ' database, so it matches what LocalizarEvento displayed.
            itm = lv.Items.Add(Format(Convert.ToDouble(txtCodigoEvento.Text), "00000"))
            itm.SubItems.Add(txtEvento.Text)

            itm.SubItems.Add(Format(Convert.ToDouble(txtQuantEvento.Text), "Standard"))
            itm.SubItems.Add(Format(Convert.ToDouble(txtValor.Text), "Standard"))
            itm.SubItems.Add(lblTipo.Text)
            itm.SubItems.Add(lblTipoOperacao.Text)

            limparEvento()

        End If
    End Sub

    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim result As Boolean = True

        If txtCodigoColaborador.Text.Length <= 0 Then
            result = False
            mensagem &= "Código do colaborador é obrigatório." & vbCrLf
        End If

        If txtMesAno.Text.Length <= 0 Then
            result = False
            mensagem &= "O mês de referência é obrigatório." & vbCrLf
        End If

        If txtCodigoEvento.Text.Length <= 0 Then
            result = False
            mensagem &= "Código do evento é obrigatório." & vbCrLf
        End If

        If txtQuantEvento.Text.Length <= 0 Then
            result = False
            mensagem &= "Quantidade é obrigatória." & vbCrLf
        Else
            ' CDbl uses the current culture, so "0,00", the value limparEvento leaves, counts as
            ' zero and blocks saving a cleared event.
            If CDbl(txtQuantEvento.Text) = 0 Then
                result = False
                mensagem &= "Quantidade não pode ser zero(0)." & vbCrLf
            End If
        End If

        If txtValor.Text.Length <= 0 Then
            result = False
            mensagem &= "Valor é obrigatório." & vbCrLf
        Else
            If CDbl(txtValor.Text) = 0 Then
                result = False
                mensagem &= "Valor não pode ser zero(0)." & vbCrLf
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Set by AddEvento and read by btnAdicionar_Click immediately afterwards.
    ''' </summary>
    Private eventoSalvo As Boolean

    ''' <summary>
    ''' The collaborator code arrives as text and is converted to Integer by the call.
    ''' </summary>
    Private Sub AddEvento(id_colaborador As Integer)
        Dim sql As String = "insert into rescisao_evento set "
        sql &= "id_colaborador=" & id_colaborador & ","
        sql &= "ano_mes='" & Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2) & "',"
        sql &= "id_evento=" & Val(txtCodigoEvento.Text) & ","
        sql &= "descricao='" & Replace(txtEvento.Text, "'", "''") & "',"
        ' Numbers are written with the invariant culture so the SQL gets a dot decimal separator.
        ' For example, "1.234,50" typed under a comma-decimal culture becomes 1234.5.
        sql &= "quantidade=" & CDbl(txtQuantEvento.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        sql &= "valor=" & CDbl(txtValor.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        ' tipo, base_calculo and tipo_calculo are copied from the evento row by subqueries, so the
        ' stored event keeps the definition it had when it was added.
        sql &= "tipo=(select `tipo` from `evento` where `id`=" & Val(txtCodigoEvento.Text) & "),"
        sql &= "base_calculo=(select `base_calculo` from `evento` where `id`=" & Val(txtCodigoEvento.Text) & "),"
        sql &= "tipo_calculo=(select `tipo_calculo` from `evento` where `id`=" & Val(txtCodigoEvento.Text) & ")"

        eventoSalvo = Executar(sql, True, True, 0)
        If eventoSalvo = False Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
            Exit Sub
        End If
    End Sub

    Private Sub btPesqEvento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqEvento.Click
        PesquisaSimplesEvento()
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    ''' <summary>
    ''' Resets the event section to its empty state: fields blanked, labels and inputs hidden, and
    ''' quantity and value set to zero texts that fail validation.
    ''' </summary>
    Private Sub limparEvento()
        txtCodigoEvento.Text = ""
        txtEvento.Text = ""

        lblTipo.Visible = False
        lblTipoOperacao.Visible = False
        lblQuantidade.Visible = False
        txtQuantEvento.Visible = False
        txtQuantEvento.Text = "0"

        lblValor.Visible = False
        txtValor.Visible = False
        txtValor.Text = "0,00"
    End Sub

    ''' <summary>
    ''' Leaving the month box reloads the list so that it always shows events of the month currently
    ''' typed.
    ''' </summary>
    Private Sub txtMesAno_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMesAno.LostFocus
        LocalizarEventosAtuais()
    End Sub
End Class
