' Edits one row of the ppr table, which holds a month/year and five bands, each with a value, a
' rate and an amount to deduct. Saving checks that every box is filled, turns each typed number
' into SQL text through NumeroSql, and builds an UPDATE or an INSERT depending on whether
' txtCodigoPrincipal holds an id. The search button opens a shared search form pointed back at
' Localizar, which reloads a row by id and fills the boxes in a display format that NumeroSql can
' read back. txtCodigoPrincipal is the shared state: once an insert or a load fills it, the next
' save updates that row.
Imports Modulos
Imports Apoio.UI
Imports ADODB

Public Class FrmCadastroPRL

    ''' <summary>
    ''' The next save inserts a new row rather than updating only if txtCodigoPrincipal is left
    ''' empty after this call.
    ''' </summary>
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' All fifteen value, rate and deduction boxes send their keystrokes to the same SomenteDouble
    ''' call, passing the box and False, so a change to the input rule must be made in every
    ''' handler.
    ''' </summary>
    Private Sub txtValor1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor1.KeyPress
        SomenteDouble(e.KeyChar, txtValor1, False)
    End Sub

    Private Sub txtValor2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor2.KeyPress
        SomenteDouble(e.KeyChar, txtValor2, False)
    End Sub

    Private Sub txtValor3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor3.KeyPress
        SomenteDouble(e.KeyChar, txtValor3, False)
    End Sub

    Private Sub txtValor4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor4.KeyPress
        SomenteDouble(e.KeyChar, txtValor4, False)
    End Sub

    Private Sub txtValor5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor5.KeyPress
        SomenteDouble(e.KeyChar, txtValor5, False)
    End Sub
    Private Sub txtAliquota1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota1.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota1, False)
    End Sub

    Private Sub txtAliquota2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota2.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota2, False)
    End Sub

    Private Sub txtAliquota3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota3.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota3, False)
    End Sub
    Private Sub txtAliquota4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota4.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota4, False)
    End Sub
    Private Sub txtAliquota5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota5.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota5, False)
    End Sub
    Private Sub txtValorDeduzir1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir1.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir1, False)
    End Sub
    Private Sub txtValorDeduzir2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir2.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir2, False)
    End Sub
    Private Sub txtValorDeduzir3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir3.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir3, False)
    End Sub
    Private Sub txtValorDeduzir4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir4.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir4, False)
    End Sub
    Private Sub txtValorDeduzir5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir5.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir5, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        salvarPPR()
    End Sub

    ''' <summary>
    ''' Turns display text into a number literal for SQL. It strips "." as a group separator, turns
    ''' "," into the decimal point, then Val parses it and the invariant culture keeps "." in the
    ''' output. For example, "1.234,56" becomes "1234,56", then "1234.56", then 1234.56, and is
    ''' written as "1234.56". Val stops at the first character it cannot read, and empty text gives
    ''' "0".
    ''' </summary>
    Private Function NumeroSql(ByVal texto As String) As String
        Return Val(texto.Replace(".", "").Replace(",", ".")).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Validates the form, builds one SQL statement from all sixteen fields and runs it. After an
    ''' insert, it writes the new id back into txtCodigoPrincipal.
    ''' </summary>
    Private Sub salvarPPR()
        Dim sqlSalvar As String
        Dim mensagem As String = ""
        ' Reorders the first six characters of the month/year box. Given "MMYYYY", the first value
        ' is "YYYYMM" for the numeric column and the second is "MM/YYYY" for the formatted column.
        Dim anomesFoCampo As String = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)
        Dim anomesFo As String = Mid(txtMesAno.Text, 1, 2) & "/" & Mid(txtMesAno.Text, 3, 4)

        ' Nothing is built or sent until every box has text, and the user sees all missing fields
        ' in one message.
        If Not VerificarCampos(mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' A non-blank id means the row already exists, so it is updated. Otherwise a new row is
        ' inserted using MySQL's INSERT ... SET form, which lets both statements share the column
        ' list below.
        If txtCodigoPrincipal.Text.Trim <> "" Then
            sqlSalvar = "UPDATE `ppr` SET "
        Else
            sqlSalvar = "INSERT INTO `ppr` SET "
        End If

        ' ano_mes is written without quotes, so it goes in as a number, while ano_mes_formatado is
        ' quoted as text.
        sqlSalvar = sqlSalvar & "ano_mes=" & anomesFoCampo & ","
        sqlSalvar = sqlSalvar & "ano_mes_formatado='" & anomesFo & "',"
        sqlSalvar = sqlSalvar & "valor1=" & NumeroSql(txtValor1.Text) & ","
        sqlSalvar = sqlSalvar & "aliquota1=" & NumeroSql(txtAliquota1.Text) & ","
        sqlSalvar = sqlSalvar & "deduzir1=" & NumeroSql(txtValorDeduzir1.Text) & ","

        sqlSalvar = sqlSalvar & "valor2=" & NumeroSql(txtValor2.Text) & ","
        sqlSalvar = sqlSalvar & "aliquota2=" & NumeroSql(txtAliquota2.Text) & ","
        sqlSalvar = sqlSalvar & "deduzir2=" & NumeroSql(txtValorDeduzir2.Text) & ","

        sqlSalvar = sqlSalvar & "valor3=" & NumeroSql(txtValor3.Text) & ","
        sqlSalvar = sqlSalvar & "aliquota3=" & NumeroSql(txtAliquota3.Text) & ","
        sqlSalvar = sqlSalvar & "deduzir3=" & NumeroSql(txtValorDeduzir3.Text) & ","

        sqlSalvar = sqlSalvar & "valor4=" & NumeroSql(txtValor4.Text) & ","
        sqlSalvar = sqlSalvar & "aliquota4=" & NumeroSql(txtAliquota4.Text) & ","
        sqlSalvar = sqlSalvar & "deduzir4=" & NumeroSql(txtValorDeduzir4.Text) & ","

        sqlSalvar = sqlSalvar & "valor5=" & NumeroSql(txtValor5.Text) & ","
        sqlSalvar = sqlSalvar & "aliquota5=" & NumeroSql(txtAliquota5.Text) & ","
        ' The last column ends with a space instead of a comma, so either the statement ends here
        ' or a WHERE clause can follow.
        sqlSalvar = sqlSalvar & "deduzir5=" & NumeroSql(txtValorDeduzir5.Text) & " "


        ' The WHERE clause is added only when updating, and it targets the row whose id is in the
        ' code box.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sqlSalvar = sqlSalvar & " WHERE `id`=" & txtCodigoPrincipal.Text
        End If

        ' If the statement fails, the method leaves without the success message and without
        ' setting an id.
        If Not classMySQL.Executar(sqlSalvar, True, True, 0) Then Exit Sub

        ' After an insert, the new id is shown padded to five digits, so 42 becomes "00042".
        ' Because the box now has text, saving again updates this row instead of inserting a
        ' duplicate.
        If Not txtCodigoPrincipal.Text.Length > 0 Then txtCodigoPrincipal.Text = Format(getLastInsertID("ppr"), "00000")

        MsgBox("PPR salvo com sucesso.", vbInformation, "Sucesso ao salvar")

    End Sub

    ''' <summary>
    ''' Checks each required box in turn and does not stop at the first empty one, so the message
    ''' lists every missing field. Only emptiness is checked: any non-empty text passes, and
    ''' NumeroSql decides its value later.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim retorno As Boolean = True

        ' This first message assigns rather than appends, so any text the caller passed in is
        ' replaced when the month/year is missing.
        If txtMesAno.Text.Length <= 0 Then
            retorno = False
            mensagem = "O campo mês/ano competência é obrigátorio" & vbNewLine
        End If
        If txtValor1.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor da faixa 1 é obrigátorio" & vbNewLine
        End If
        If txtAliquota1.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo percentual da faixa 1 é obrigátorio" & vbNewLine
        End If
        If txtValorDeduzir1.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor deduzir da faixa 1 é obrigátorio" & vbNewLine
        End If
        If txtValor2.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor da faixa 2 é obrigátorio" & vbNewLine
        End If
        If txtAliquota2.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo percentual da faixa 2 é obrigátorio" & vbNewLine
        End If
        If txtValorDeduzir2.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor deduzir da faixa 2 é obrigátorio" & vbNewLine
        End If
        If txtValor3.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor da faixa 3 é obrigátorio" & vbNewLine
        End If
        If txtAliquota3.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo percentual da faixa 3 é obrigátorio" & vbNewLine
        End If
        If txtValorDeduzir3.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor deduzir da faixa 3 é obrigátorio" & vbNewLine
        End If
        If txtValor4.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor da faixa 4 é obrigátorio" & vbNewLine
        End If
        If txtAliquota4.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo percentual da faixa 4 é obrigátorio" & vbNewLine
        End If
        If txtValorDeduzir4.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor deduzir da faixa 4 é obrigátorio" & vbNewLine
        End If
        If txtValor5.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor da faixa 5 é obrigátorio" & vbNewLine
        End If
        If txtAliquota5.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo percentual da faixa 5 é obrigátorio" & vbNewLine
        End If
        If txtValorDeduzir5.Text.Length <= 0 Then
            retorno = False
            mensagem = mensagem & "O campo valor deduzir da faixa 5 é obrigátorio" & vbNewLine
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Opens the search form without blocking, with this form as owner, and tells it the table, the
    ''' sort order and the column sets to show and filter on.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        With New frmPesquisaSimples
            .p1FormOrigem = Me
            ' This string matches the name of the public Localizar method below, which takes the
            ' chosen row's id.
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "ppr"
            .p5OrdemListagem = "`id`,`ano_mes_formatado`"
            .p6Colunas = pprPesqP6
            .p7ColunasLista = pprPesqP7
            .p8ColunasFiltro = pprPesqP8
            .Show(Me)
        End With
    End Sub

    ''' <summary>
    ''' Public so it can be called from outside this form. Loads the ppr row with the given id into
    ''' the boxes.
    ''' </summary>
    Public Sub Localizar(ByVal id As Integer)
        Dim rsConsultar As New Recordset
        Dim sql As String

        ' The form is cleared before the query, so an id with no matching row leaves the boxes
        ' empty.
        LimparForm(Me)

        sql = "SELECT * FROM `ppr` WHERE `id`=" & id & ""
        If classMySQL.Consultar(sql, rsConsultar, True, True) Then
            If rsConsultar.RecordCount > 0 Then
                ' Putting the id back in the code box makes the next save an UPDATE of this row.
                txtCodigoPrincipal.Text = id
                txtMesAno.Text = rsConsultar.Fields.Item("ano_mes_formatado").Value
                ' "Standard" formatting adds group separators and two decimals. In a culture using
                ' "." for groups and "," for decimals, 1234.5 shows as "1.234,50", which NumeroSql
                ' turns back into 1234.5 on save.
                txtValor1.Text = Format(rsConsultar.Fields.Item("Valor1").Value, "Standard")
                txtAliquota1.Text = Format(rsConsultar.Fields.Item("aliquota1").Value, "Standard")
                txtValorDeduzir1.Text = Format(rsConsultar.Fields.Item("deduzir1").Value, "Standard")
                txtValor2.Text = Format(rsConsultar.Fields.Item("Valor2").Value, "Standard")
                txtAliquota2.Text = Format(rsConsultar.Fields.Item("aliquota2").Value, "Standard")
                txtValorDeduzir2.Text = Format(rsConsultar.Fields.Item("deduzir2").Value, "Standard")
                txtValor3.Text = Format(rsConsultar.Fields.Item("Valor3").Value, "Standard")
                txtAliquota3.Text = Format(rsConsultar.Fields.Item("aliquota3").Value, "Standard")
                txtValorDeduzir3.Text = Format(rsConsultar.Fields.Item("deduzir3").Value, "Standard")
                txtValor4.Text = Format(rsConsultar.Fields.Item("Valor4").Value, "Standard")
                txtAliquota4.Text = Format(rsConsultar.Fields.Item("aliquota4").Value, "Standard")
                txtValorDeduzir4.Text = Format(rsConsultar.Fields.Item("deduzir4").Value, "Standard")
                txtValor5.Text = Format(rsConsultar.Fields.Item("Valor5").Value, "Standard")
                txtAliquota5.Text = Format(rsConsultar.Fields.Item("aliquota5").Value, "Standard")
                txtValorDeduzir5.Text = Format(rsConsultar.Fields.Item("deduzir5").Value, "Standard")

            End If
        End If
        ' The recordset is closed whether or not a row was found.
        rsConsultar.Close()

        ' Focus moves to the month/year box with its text selected, ready to be overwritten.
        txtMesAno.Focus()
        txtMesAno.SelectAll()
    End Sub

End Class
