' Maintains one INSS table made of a header row in `inss` (a month/year description and an
' optional ceiling value) and its bracket rows in `inss_detalhe`, which are listed in lvINSS.
' Localizar loads a header and its brackets by id, and its name is also handed to the search form.
' Salvar inserts or updates the header depending on whether txtCodigoPrincipal holds a code.
' AddINSS, DelINSS and Excluir all key their statements on that code, so a header must be saved
' before brackets can be added. Numbers pass through ValorSql to become invariant-culture text
' before being concatenated into SQL.
Imports System.Globalization
Imports folha.NET.ModPrincipal
Imports Modulos
Imports Modulos.classPrincipal

Public Class frmCadastroINSS

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' Clears the form, then reads the header by id and shows the id padded to five digits (7
    ''' becomes "00007"). The ceiling is filled only when it is not null. The bracket query runs
    ''' only when the header was found, and it adds one list row per record in id order: code,
    ''' description, initial range, final range, percentage, and publication date as dd/MM/yyyy.
    ''' Focus returns to txtMesAno whether or not anything was found.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim Conta As New ADODB.Recordset
        Dim ContaInne As New ADODB.Recordset
        Dim sql As String

        LimparForm(Me)

        sql = "SELECT * FROM " & _
              "`inss` " & _
              "WHERE `id`=" & id & ""
        If classMySQL.Consultar(sql, Conta) Then
            If Conta.RecordCount > 0 Then
                txtCodigoPrincipal.Text = Format(id, "00000")
                txtMesAno.Text = Conta.Fields("descricao").Value.ToString()
                If Not IsDBNull(Conta.Fields("valor_teto").Value) Then
                    txtValorTeto.Text = Format(Conta.Fields("valor_teto").Value, "Standard")
                End If

                sql = "SELECT * FROM `inss_detalhe` WHERE `id_inss` = " & id & " ORDER BY `id` "
                If classMySQL.Consultar(sql, ContaInne) Then
                    If ContaInne.RecordCount > 0 Then
                        Do While Not ContaInne.EOF
                            lvINSS.Items.Add(Format(ContaInne.Fields("id").Value, "00000"))
                            lvINSS.Items(lvINSS.Items.Count - 1).SubItems.Add(ContaInne.Fields("descricao_legislacao").Value.ToString)
                            lvINSS.Items(lvINSS.Items.Count - 1).SubItems.Add(ContaInne.Fields("faixa_inicial").Value.ToString)
                            lvINSS.Items(lvINSS.Items.Count - 1).SubItems.Add(ContaInne.Fields("faixa_final").Value.ToString)
                            lvINSS.Items(lvINSS.Items.Count - 1).SubItems.Add(ContaInne.Fields("percentual").Value.ToString)
                            lvINSS.Items(lvINSS.Items.Count - 1).SubItems.Add(Format(ContaInne.Fields("data_publicacao").Value, "dd/MM/yyyy"))

                            ContaInne.MoveNext()
                        Loop
                    End If
                    ContaInne.Close()
                End If
            End If
            Conta.Close()
        End If

        txtMesAno.Focus()
        txtMesAno.SelectAll()

    End Sub

    ''' <summary>
    ''' Gives the search form this form, the name of the Localizar method, the `inss` table, an
    ''' ordering by id then description, and the column sets defined in modVariavelPesq.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim p = New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = Me
        p.p2MetodoOrigem = "Localizar"
        p.p3Tabela = "inss"
        p.p5OrdemListagem = "`id`,`descricao`"
        p.p6Colunas = modVariavelPesq.inssPesqP6
        p.p7ColunasLista = modVariavelPesq.inssPesqP7
        p.p8ColunasFiltro = modVariavelPesq.inssPesqP8

        p.Show(Me)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    ''' <summary>
    ''' Any non-empty message from TestarCampos blocks the save. The ceiling is read in Brazilian
    ''' format: dots are stripped as thousands separators and the comma becomes the decimal point,
    ''' so "1.234,56" becomes "1234.56". The "invalid" message is set only when no other message is
    ''' already pending.
    ''' </summary>
    Private Sub Salvar()
        Dim Obj() As Control = {txtMesAno, txtValorTeto}
        Dim Msg As String = TestarCampos(Obj)

        Dim valorTeto As String = Nothing
        If txtValorTeto.Text.Length > 0 Then
            valorTeto = ValorSql(Replace(Replace(txtValorTeto.Text, ".", ""), ",", "."))
        End If

        If Msg.Length = 0 AndAlso txtValorTeto.Text.Length > 0 AndAlso valorTeto Is Nothing Then
            Msg = "Valor Teto inválido."
        End If

        If Msg.Length > 0 Then
            MsgBox(Msg, MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            Dim sql As String = ""
            ' Rearranges txtMesAno from month-then-year into a yyyymm integer. For example,
            ' "032024" gives "2024" & "03", which is 202403. Text that is not numeric makes this
            ' conversion throw.
            Dim ano_mes = CType(Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2), Integer)

            If txtCodigoPrincipal.Text.Trim <> "" Then
                sql = "UPDATE `inss` SET "
            Else
                sql = "INSERT INTO `inss` SET "
            End If

            ' A blank ceiling is left out of the SET list, so an UPDATE keeps the ceiling that is
            ' already stored.
            If txtValorTeto.Text.Length > 0 Then
                sql = sql & "`Valor_Teto`=" & valorTeto & ","
            End If

            sql = sql & "`ano_mes`=" & ano_mes & ","
            sql = sql & "`descricao`='" & txtMesAno.Text.Trim & "'"

            If txtCodigoPrincipal.Text.Length > 0 Then
                sql = sql & " WHERE `id`=" & txtCodigoPrincipal.Text
            End If

            ' On failure it returns silently, and the code box keeps whatever it held.
            If classMySQL.Executar(sql) = False Then
                Exit Sub
            End If

            ' After an INSERT, the new id is shown in the code box. This switches later saves to
            ' UPDATE and lets AddINSS proceed.
            If txtCodigoPrincipal.Text.Length = 0 Then
                txtCodigoPrincipal.Text = Format(getLastInsertID("inss"), "00000")
                MsgBox("INSS salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
            Else
                MsgBox("INSS salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture and the Float style, so only "." is accepted as the
    ''' decimal separator, and a sign or exponent is allowed. Thousands separators are rejected. It
    ''' returns Nothing for empty or unparsable text, so callers must convert commas first. "1,5"
    ''' fails, while "1.5" returns "1.5".
    ''' </summary>
    Private Function ValorSql(ByVal texto As String) As String
        Dim valor As Decimal
        If Not Decimal.TryParse(texto, NumberStyles.Float, CultureInfo.InvariantCulture, valor) Then
            Return Nothing
        End If
        Return valor.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Each numeric bracket box sends its keystrokes through SomenteDouble along with the box
    ''' itself.
    ''' </summary>
    Private Sub txtValorDe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDe.KeyPress
        SomenteDouble(e.KeyChar, txtValorDe)
    End Sub

    Private Sub txtValorAte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorAte.KeyPress
        SomenteDouble(e.KeyChar, txtValorAte)
    End Sub

    Private Sub txtContribuicao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContribuicao.KeyPress
        SomenteDouble(e.KeyChar, txtContribuicao)
    End Sub

    Private Sub btAddInss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddInss.Click
        AddINSS()
    End Sub

    Private Sub btDelInss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelInss.Click
        DelINSS()
    End Sub

    ''' <summary>
    ''' The second check is needed because the user may decline the offer to save, or Salvar may
    ''' fail validation or the database call. In either case the header still has no code, and
    ''' nothing can be keyed to it.
    ''' </summary>
    Private Sub AddINSS()
        If txtCodigoPrincipal.Text.Length = 0 Then
            If MsgBox("É necessário salvar o mês e o ano de vigênte antes de continuar." & vbNewLine & _
                            "Deseja salvar agora?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvar filho(a)") = MsgBoxResult.Yes Then

                Salvar()
            End If

            If txtCodigoPrincipal.Text.Length = 0 Then
                Exit Sub
            End If
        End If

        ' The bracket code must be numeric. An empty code returns Nothing and blocks the add, so
        ' the replacement branch below always has a code to work with.
        Dim codigo As String = ValorSql(txtCodigo.Text)

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("É necessário informar a descrição para continuar.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Only the comma is converted here, and dots are not stripped as they are for the ceiling.
        ' So "1234,56" becomes "1234.56", but "1.234,56" becomes "1.234.56" and is rejected.
        Dim valorDe As String = ValorSql(txtValorDe.Text.Replace(",", "."))
        Dim valorAte As String = ValorSql(txtValorAte.Text.Replace(",", "."))
        Dim contribuicao As String = ValorSql(txtContribuicao.Text.Replace(",", "."))

        If codigo Is Nothing OrElse valorDe Is Nothing OrElse _
           valorAte Is Nothing OrElse contribuicao Is Nothing Then
            MsgBox("É necessário informar valores numéricos válidos para continuar.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Adding a code that already exists replaces it. The stored row with that code under this
        ' header is deleted, and every list row whose code matches numerically is removed, so
        ' "00012" matches a typed "12".
        If txtCodigo.Text.Length > 0 AndAlso codigo IsNot Nothing Then
            classMySQL.Executar("DELETE FROM `inss_detalhe` WHERE `id`=" & codigo & " AND `id_inss` = " & txtCodigoPrincipal.Text)
            Dim l As System.Windows.Forms.ListViewItem
            For Each l In lvINSS.Items
                If Convert.ToDouble(l.SubItems(0).Text) = Convert.ToDouble(txtCodigo.Text) Then
                    l.Remove()
                End If
            Next
        End If

        Dim fItem As New System.Windows.Forms.ListViewItem
        Dim sql As String = "INSERT INTO `inss_detalhe` SET "

        sql = sql & "`id`=" & codigo & ","
        sql = sql & "`id_inss`=" & txtCodigoPrincipal.Text & ","
        ' Backslashes and single quotes are doubled so the description stays inside its MySQL
        ' string literal.
        sql = sql & "`descricao_legislacao`='" & txtDescricao.Text.Replace("\", "\\").Replace("'", "''") & "',"
        sql = sql & "`faixa_inicial`=" & valorDe & ","
        sql = sql & "`data_publicacao`='" & Format(txtData.Value, "yyyy-MM-dd") & "',"
        sql = sql & "`faixa_final`=" & valorAte & ","
        sql = sql & "`percentual`=" & contribuicao

        If classMySQL.Executar(sql) = False Then
            Exit Sub
        End If

        ' The list row is built from the text as typed rather than re-read from the database. Only
        ' the code is left-padded to five digits.
        fItem = lvINSS.Items.Add(txtCodigo.Text.PadLeft(5, "0"c))
        fItem.SubItems.Add(txtDescricao.Text)
        fItem.SubItems.Add(txtValorDe.Text)
        fItem.SubItems.Add(txtValorAte.Text)
        fItem.SubItems.Add(txtContribuicao.Text)
        fItem.SubItems.Add(Format(txtData.Value, "dd/MM/yyyy"))

        ' Resets the inputs for the next bracket. The numeric boxes get 0 through implicit
        ' conversion to the text "0", and the date returns to the current moment.
        txtCodigo.Text = ""
        txtDescricao.Text = ""
        txtValorDe.Text = 0
        txtValorAte.Text = 0
        txtContribuicao.Text = 0
        txtData.Value = Now

    End Sub

    ''' <summary>
    ''' Needs at least one selected row and a confirmation. Each selected bracket is then deleted
    ''' from the database and removed from the list.
    ''' </summary>
    Private Sub DelINSS()
        If lvINSS.SelectedItems.Count <= 0 Then
            MsgBox("Pelo menos uma faixa do INSS precisa estar selecionado para continuar.", MsgBoxStyle.Information, "Excluir")
            Exit Sub
        End If

        If MsgBox("Deseja excluir a faixa de INSS selecionada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim lvIt As System.Windows.Forms.ListViewItem
        For Each lvIt In lvINSS.SelectedItems
            ' A bracket code repeats across tables, so the table's id is part of the key.
            classMySQL.ExecutarParametros("DELETE FROM `inss_detalhe` WHERE `id`=@p0 AND `id_inss`=@p1", Val(lvIt.SubItems.Item(0).Text), Val(txtCodigoPrincipal.Text))
            lvIt.Remove()
        Next
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    ''' <summary>
    ''' Bracket rows are deleted before the header so that no `inss_detalhe` rows remain for an
    ''' `inss` id that no longer exists. The form is cleared afterwards.
    ''' </summary>
    Private Sub Excluir()
        If txtCodigoPrincipal.Text.Length = 0 Then
            MsgBox("É necessário informar o inss antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse INSS?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir INSS") = MsgBoxResult.No Then
            Exit Sub
        End If

        classMySQL.Executar("DELETE FROM `inss_detalhe` WHERE `id_inss`=" & txtCodigoPrincipal.Text)

        classMySQL.Executar("DELETE FROM `inss` WHERE `id`=" & txtCodigoPrincipal.Text)

        LimparForm(Me)
        MsgBox("INSS excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    ''' <summary>
    ''' Puts the cursor in the month/year box as soon as the form loads.
    ''' </summary>
    Private Sub frmCadastroINSS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtMesAno.Focus()
    End Sub
End Class
