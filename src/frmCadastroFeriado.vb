Imports Modulos

''' <summary>
''' Form for one row of the `feriado` table, holding a description, a day and a month; an empty
''' txtCodigoPrincipal means no row is loaded, and that single state decides whether saving inserts
''' or updates.
''' </summary>
Public Class FrmCadastroFeriado
    ''' <summary>
    ''' The combo lists must be filled here before Localizar runs, because Localizar selects entries
    ''' by searching their text with FindString.
    ''' </summary>
    Private Sub FrmCadastroFeriado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        carregarDias()
        carregarMeses()
    End Sub
    ''' <summary>
    ''' Adds the fixed texts "01" to "31". Salvar reads the first two characters back as the `dia`
    ''' value, and Localizar matches a stored day against the same two-digit form.
    ''' </summary>
    Private Sub carregarDias()
        cmbDia.Items.Clear()
        cmbDia.Items.Add(Format(1, "00"))
        cmbDia.Items.Add(Format(2, "00"))
        cmbDia.Items.Add(Format(3, "00"))
        cmbDia.Items.Add(Format(4, "00"))
        cmbDia.Items.Add(Format(5, "00"))
        cmbDia.Items.Add(Format(6, "00"))
        cmbDia.Items.Add(Format(7, "00"))
        cmbDia.Items.Add(Format(8, "00"))
        cmbDia.Items.Add(Format(9, "00"))
        cmbDia.Items.Add(Format(10, "00"))
        cmbDia.Items.Add(Format(11, "00"))
        cmbDia.Items.Add(Format(12, "00"))
        cmbDia.Items.Add(Format(13, "00"))
        cmbDia.Items.Add(Format(14, "00"))
        cmbDia.Items.Add(Format(15, "00"))
        cmbDia.Items.Add(Format(16, "00"))
        cmbDia.Items.Add(Format(17, "00"))
        cmbDia.Items.Add(Format(18, "00"))
        cmbDia.Items.Add(Format(19, "00"))
        cmbDia.Items.Add(Format(20, "00"))
        cmbDia.Items.Add(Format(21, "00"))
        cmbDia.Items.Add(Format(22, "00"))
        cmbDia.Items.Add(Format(23, "00"))
        cmbDia.Items.Add(Format(24, "00"))
        cmbDia.Items.Add(Format(25, "00"))
        cmbDia.Items.Add(Format(26, "00"))
        cmbDia.Items.Add(Format(27, "00"))
        cmbDia.Items.Add(Format(28, "00"))
        cmbDia.Items.Add(Format(29, "00"))
        cmbDia.Items.Add(Format(30, "00"))
        cmbDia.Items.Add(Format(31, "00"))
    End Sub
    ''' <summary>
    ''' Each entry has the form "NN - NAME". Salvar takes characters 1-2 as `id_mes` and the text
    ''' from character 6 as `descricao_mes`. For example, "03 - MARÇO" gives 03 and "MARÇO".
    ''' </summary>
    Private Sub carregarMeses()
        cmbMes.Items.Clear()
        cmbMes.Items.Add(Format(1, "00") & " - " & "JANEIRO")
        cmbMes.Items.Add(Format(2, "00") & " - " & "FEVEREIRO")
        cmbMes.Items.Add(Format(3, "00") & " - " & "MARÇO")
        cmbMes.Items.Add(Format(4, "00") & " - " & "ABRIL")
        cmbMes.Items.Add(Format(5, "00") & " - " & "MAIO")
        cmbMes.Items.Add(Format(6, "00") & " - " & "JUNHO")
        cmbMes.Items.Add(Format(7, "00") & " - " & "JULHO")
        cmbMes.Items.Add(Format(8, "00") & " - " & "AGOSTO")
        cmbMes.Items.Add(Format(9, "00") & " - " & "SETEMBRO")
        cmbMes.Items.Add(Format(10, "00") & " - " & "OUTUBRO")
        cmbMes.Items.Add(Format(11, "00") & " - " & "NOVEMBRO")
        cmbMes.Items.Add(Format(12, "00") & " - " & "DEZEMBRO")
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub Excluir()
        Dim sSQL As String
        ' An empty code box means nothing was loaded or saved, so there is no id to delete.
        If Not txtCodigoPrincipal.Text.Length > 0 Then
            MsgBox("É necessário informar um Feriado antes de excluir.", MsgBoxStyle.Exclamation, _
                      "Informação requerida")
            Exit Sub
        End If

        ' MsgBox(...) = vbNo gives a Boolean, which is then compared with True, so the sub exits
        ' only when the user answers No.
        If MsgBox("Deseja realmente excluir esse Feriado?", MsgBoxStyle.Question + _
                  MsgBoxStyle.YesNo, "Excluir Feriado") = vbNo = True Then Exit Sub

        ' The padded code text, such as "00007", is placed in the SQL as a numeric literal.
        sSQL = "DELETE FROM `feriado` WHERE `id`=" & txtCodigoPrincipal.Text
        ' If execution fails the form is left untouched. Otherwise it is cleared, so the next save
        ' becomes an INSERT.
        If Not classMySQL.Executar(sSQL, True, True, 0) Then Exit Sub
        classPrincipal.LimparForm(Me)
        MsgBox("Feriado excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub
    ''' <summary>
    ''' The search form receives this method's name as the text "Localizar" in PesquisaSimples, so
    ''' the name and that string must stay in step.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim sSQL As String
        Dim RS As New ADODB.Recordset

        sSQL = "SELECT * FROM `feriado` WHERE `id`=" & id

        ' The form is cleared first, so an id with no matching row leaves it empty.
        classPrincipal.LimparForm(Me)
        If classMySQL.Consultar(sSQL, RS, True, True) = True Then
            With RS
                If .RecordCount > 0 Then
                    'Carregando Dados.
                    txtCodigoPrincipal.Text = Format(id, "00000")
                    ' Appending "" turns a DBNull description into an empty string instead of an
                    ' error.
                    txtDescricao.Text = .Fields("descricao").Value & ""
                    If Not IsDBNull(.Fields("dia").Value) Then
                        ' A stored 5 becomes "05", which prefix-matches the item "05". If nothing
                        ' matches, FindString returns -1 and the combo is left with no selection.
                        cmbDia.SelectedIndex = cmbDia.FindString(Format(.Fields("dia").Value, "00"))
                    End If
                    If Not IsDBNull(.Fields("id_mes").Value) Then
                        ' The " - " suffix ties the search to the number part of an entry such as
                        ' "05 - MAIO".
                        cmbMes.SelectedIndex = cmbMes.FindString(Format(.Fields("id_mes").Value, "00") & " - ")
                    End If
                End If
                .Close()
            End With
        End If
    End Sub
    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub
    ''' <summary>
    ''' Opens the search form with this form as owner, listing `feriado` ordered by `id`.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim f As New Apoio.UI.frmPesquisaSimples

        'Parâmetros a serem enviados para classe de Pesquisa Simples
        f.p1FormOrigem = Me
        f.p2MetodoOrigem = "Localizar"
        f.p3Tabela = "feriado"
        f.p5OrdemListagem = "`id`"
        f.p6Colunas = feriadoPesqP6
        f.p7ColunasLista = feriadoPesqP7
        f.p8ColunasFiltro = feriadoPesqP8

        f.Show(Me)
    End Sub
    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub
    Private Sub Salvar()
        Dim sSQL As String
        Dim RS As New ADODB.Recordset

        If Not cmbDia.Text.Length > 0 Then
            MsgBox("O dia é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If Not cmbMes.Text.Length > 0 Then
            MsgBox("O mês é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        'Procedimento para verificar se faremos UPDATE ou INSERT.
        Dim bNovo As Boolean = Not txtCodigoPrincipal.Text.Length > 0
        ' The column list built below is shared, because MySQL accepts the same SET syntax for
        ' INSERT and UPDATE.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sSQL = "UPDATE `feriado` SET "
        Else
            sSQL = "INSERT INTO `feriado` SET "
        End If

        ' Backslashes are doubled and single quotes are doubled so the description stays inside
        ' its MySQL string literal.
        sSQL &= "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "',"
        If cmbDia.Text.Length > 0 Then
            ' Uses the selected item, not the typed text. For example, "09" gives `dia`=09.
            sSQL &= "`dia`=" & Microsoft.VisualBasic.Left(cmbDia.SelectedItem, 2) & ","
        End If
        If cmbMes.Text.Length > 0 Then
            sSQL &= "`id_mes`=" & Microsoft.VisualBasic.Left(cmbMes.SelectedItem, 2) & ","
            sSQL &= "`descricao_mes`='" & Mid(cmbMes.SelectedItem, 6) & "',"
        End If

        'retor virgula
        If Microsoft.VisualBasic.Right(sSQL, 1) = "," Then
            ' The description clause always ends with a comma, so at this point there is always
            ' one trailing comma to remove.
            sSQL = Microsoft.VisualBasic.Left(sSQL, Len(sSQL) - 1)
        End If

        'caso seja update, adicionar o WHERE
        If txtCodigoPrincipal.Text.Length > 0 Then sSQL = sSQL & " WHERE `id`=" & txtCodigoPrincipal.Text
        ' On failure the form keeps its state, so the user can correct it and save again.
        If Not classMySQL.Executar(sSQL, True, True, 0) Then
            Exit Sub
        Else
            ' bNovo was taken before this line sets the code box. Showing the new id here makes
            ' the next save on this form an UPDATE of the same row.
            If bNovo Then txtCodigoPrincipal.Text = Format(getLastInsertID("feriado"), "00000")
            MsgBox("feriado salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
        End If
    End Sub

    ''' <summary>
    ''' Clearing the form empties the code box, so the next save inserts a new row.
    ''' </summary>
    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub
End Class
