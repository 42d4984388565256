Imports ADODB
Imports Modulos

''' <summary>
''' Form for creating, editing, looking up and deleting reajuste motives. txtCodigoPrincipal holds
''' the code of the record currently loaded; when it is empty, saving inserts a new row instead of
''' updating.
''' </summary>
Public Class FrmCadastroMotivoReajuste

    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        Call classPrincipal.LimparForm(Me)
    End Sub
    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        ' Deletion needs a loaded record, not just a typed code, because the DELETE uses
        ' txtCodigoPrincipal.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um motivo antes de excluir.", vbExclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse Motivo?", vbQuestion + vbYesNo, "Excluir Motivo Reajuste") = vbNo Then
            Exit Sub
        End If

        ' Refuses to delete a motive that is referenced by any row of reajuste_det.
        Dim SQL As String = "SELECT * FROM `reajuste_det` WHERE `id_motivo`=" & txtCodigoPrincipal.Text
        Dim rs As New RecordsetClass
        If classMySQL.Consultar(SQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                MsgBox("Não é possível excluir esse motivo, ele está sendo usado em algum reajuste.", vbExclamation, "Folha.Net")
                rs.Close()
                Exit Sub
            End If
            rs.Close()
        End If

        SQL = "DELETE FROM `motivo_reajuste` WHERE `id`=" & txtCodigoPrincipal.Text
        ' On failure the form is left as is, so the user still sees the record.
        If Not classMySQL.Executar(SQL, True, True, 0) Then Exit Sub
        classPrincipal.LimparForm(Me)
        MsgBox("Motivo do reajuste excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub
    ''' <summary>
    ''' Public because the search form calls it back by name. It clears the form first, so an id
    ''' with no matching row leaves the form empty.
    ''' </summary>
    Public Sub Localizar(id As Double)
        Dim SQL As String = "SELECT * FROM `motivo_reajuste` WHERE `id`=" & id
        Dim rs As New RecordsetClass

        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar(SQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                With rs
                    ' The code is formatted from the id argument rather than read from the row.
                    ' For example, 42 becomes "00042".
                    txtCodigo.Text = Format(id, "00000")
                    ' Filling txtCodigoPrincipal marks the form as editing this record, so Salvar
                    ' will issue an UPDATE.
                    txtCodigoPrincipal.Text = txtCodigo.Text
                    txtDescricao.Text = .Fields("descricao").Value & ""
                End With
            End If

            rs.Close()
        End If
    End Sub
    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        Call PesquisaSimples()
    End Sub
    Private Sub PesquisaSimples()
        Dim frmPesquisa As New Apoio.UI.frmPesquisaSimples
        With frmPesquisa
            .p1FormOrigem = Me
            ' The search form receives this form and the method name "Localizar". It is shown
            ' non-modally, and its selection reaches this form through that call.
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "motivo_reajuste"
            .p5OrdemListagem = "`id`"
            .p6Colunas = modVariavelPesq.motivoReajustePesqP6
            .p7ColunasLista = modVariavelPesq.motivoReajustePesqP7
            .p8ColunasFiltro = modVariavelPesq.motivoReajustePesqP8
            .Show(Me)
        End With
    End Sub
    Private Sub txtCodigo_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                ' The text is converted implicitly to the Double parameter. The IsNumeric check
                ' keeps that conversion from failing.
                Call Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimples()
        End If
    End Sub
    Private Sub txtCodigo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub
    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        Dim SQL As String
        ' An UPDATE keys on txtCodigoPrincipal, so changing txtCodigo after a record is loaded
        ' does not change its id.
        If txtCodigoPrincipal.Text.Length > 0 Then
            SQL = "UPDATE `motivo_reajuste` SET "
            ' Backslashes and single quotes are doubled for the MySQL string literal. For example,
            ' O'Neil\x becomes O''Neil\\x.
            SQL &= "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            SQL &= "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            Dim codigo As Long
            ' The code must parse as a Long before it is used in the duplicate check and the
            ' INSERT.
            If Not Long.TryParse(txtCodigo.Text, codigo) Then
                MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
                Exit Sub
            End If

            Dim rs As New RecordsetClass
            ' Checks for an existing row with the same id before inserting.
            Dim SQLRet As String = "SELECT `id`, `descricao` FROM `motivo_reajuste` WHERE `id` = " & txtCodigo.Text
            ' If the query itself fails, nothing is saved.
            If Not classMySQL.Consultar(SQLRet, rs, True, True) Then Exit Sub
            If rs.RecordCount > 0 Then
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                rs.Close()
                txtCodigo.Focus()
                Exit Sub
            End If
            ' Uses MySQL's INSERT ... SET form, which names each column like an UPDATE.
            SQL = "INSERT INTO `motivo_reajuste` SET "
            SQL &= "`id`=" & txtCodigo.Text & ","
            SQL &= "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            rs.Close()
        End If

        If classMySQL.Executar(SQL, True, True, 0) Then
            ' Only after an insert: the code is padded to five digits, so "7" becomes "00007",
            ' matching Localizar. Later saves then update this row.
            If txtCodigoPrincipal.Text.Length <= 0 Then
                txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0")
                txtCodigo.Text = txtCodigoPrincipal.Text
            End If
            ' The same message is shown after both inserts and updates.
            MsgBox("Motivo do reajuste incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
        End If
    End Sub
End Class
