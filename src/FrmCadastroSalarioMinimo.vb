' Maintains the per-month minimum wage table in MySQL through ADODB recordsets and the shared
' Modulos.classMySQL helper. The list view is filled on load and refilled after each successful
' save or delete, and clicking a row copies its month/year and value into the text boxes. Both
' saving and deleting build the integer key ano_mes as year followed by month from the month/year
' text.
Imports ADODB

Public Class FrmCadastroSalarioMinimo

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Me.txtMesAno.Text = ""
        ' The integer is implicitly converted to the text "0", which Salvar then rejects as a zero
        ' value.
        Me.txtValor.Text = 0
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Salvar()
    End Sub

    Private Sub Salvar()

        If Me.txtMesAno.Text.Length < 6 OrElse Val(Mid(Me.txtMesAno.Text, 1, 2)) < 1 OrElse Val(Mid(Me.txtMesAno.Text, 1, 2)) > 12 Then
            MsgBox("Mês/Ano vigente é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")


        ElseIf Me.txtValor.Text.Length <= 0 Then
            MsgBox("Valor é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")

        ElseIf Me.txtValor.Text = 0 Then
            MsgBox("O valor não pode ser 0 (zero).", MsgBoxStyle.Critical, "Folha.Net")

        Else
            Dim sSQL As String
            Dim rsSal As New ADODB.Recordset

            Dim nAnoMes As Integer
            ' Year (characters 3 to 6) comes before month (characters 1 to 2), so the text
            ' "032024" becomes the string "202403" and then the Integer 202403, which sorts by
            ' date.
            nAnoMes = Mid(Me.txtMesAno.Text, 3, 4) & Mid(Me.txtMesAno.Text, 1, 2)
            sSQL = "SELECT * FROM `salario_minimo` WHERE `ano_mes` = " & nAnoMes
            If Not Modulos.classMySQL.Consultar(sSQL, rsSal, True, True) Then Exit Sub

            ' An existing month is rejected rather than updated, so changing a value means
            ' deleting the record and saving it again.
            If rsSal.RecordCount > 0 Then
                MsgBox("Já existe um registro para esse mês/ano na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                Me.txtMesAno.Focus()
                rsSal.Close()
                Exit Sub
            Else
                sSQL = "insert into salario_minimo set "
                sSQL = sSQL + "ano_mes=" & nAnoMes & ","
                ' Invariant culture keeps a dot as the decimal separator in the SQL, so 1412,5
                ' typed under a comma-decimal locale is sent as 1412.5.
                sSQL = sSQL + "valor=" & CDbl(Me.txtValor.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            End If
            rsSal.Close()

            ' The last argument is 0 here because the affected row count is not needed after an
            ' insert.
            If Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
                MsgBox("Salário Mínimo salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")

                Me.txtMesAno.Text = ""
                Me.txtValor.Text = 0

                carregarListaSalario()

            End If

        End If


    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub lv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.Click
        Dim oItem As ListViewItem
        ' If several rows are selected, the last one in the loop is what stays in the text boxes.
        For Each oItem In Me.lv.SelectedItems
            Me.txtMesAno.Text = oItem.SubItems(0).Text
            Me.txtValor.Text = oItem.SubItems(1).Text
        Next
    End Sub

    Private Sub Excluir()

        If Me.txtMesAno.Text.Length <= 0 Then
            MsgBox("É necessário informar um mês/ano vigente antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        Dim resposta As MsgBoxResult
        resposta = MsgBox("Deseja realmente excluir essas informações?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir Salário Mínimo")
        If resposta = MsgBoxResult.No Then Exit Sub


        Dim nAnoMes As Integer
        ' Same year-then-month key as in Salvar, so a record saved from "032024" is deleted by the
        ' same text.
        nAnoMes = Mid(Me.txtMesAno.Text, 3, 4) & Mid(Me.txtMesAno.Text, 1, 2)

        Dim sSQL As String
        Dim linhas As Integer
        sSQL = "DELETE FROM `salario_minimo` WHERE `ano_mes`=" & nAnoMes
        If Not Modulos.classMySQL.Executar(sSQL, True, True, linhas) Then Exit Sub
        ' linhas is read back from Executar, and zero affected rows means no record had this key.
        If linhas <= 0 Then
            MsgBox("Não existe registro para esse mês/ano na base de dados.", MsgBoxStyle.Exclamation, "Folha.Net")
            Exit Sub
        End If

        Me.txtMesAno.Text = ""
        Me.txtValor.Text = 0
        MsgBox("Salário Mínimo excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        carregarListaSalario()

    End Sub

    Private Sub FrmCadastroSalarioMinimo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        carregarListaSalario()
    End Sub

    Private Sub carregarListaSalario()
        Dim oItem As New ListViewItem
        Dim sSQL As String
        Dim rs As New ADODB.Recordset

        sSQL = "SELECT * FROM `salario_minimo` ORDER BY `ano_mes` DESC"

        ' Cleared before querying, so a failed query leaves an empty list rather than stale rows.
        lv.Items.Clear()

        If Modulos.classMySQL.Consultar(sSQL, rs, True, True) Then

            Do While Not rs.EOF
                Dim sAnoMes As String
                'formatando a data
                sAnoMes = Mid(rs.Fields("ano_mes").Value, 5, 2) & "/" & Mid(rs.Fields("ano_mes").Value, 1, 4)

                'adicionando na lista
                oItem = lv.Items.Add(sAnoMes)
                ' The "Standard" format uses thousands separators and two decimals in the current
                ' culture.
                oItem.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))
                rs.MoveNext()

            Loop

        End If
        rs.Close()


    End Sub
End Class
