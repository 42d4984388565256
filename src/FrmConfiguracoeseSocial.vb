Imports Modulos

''' <summary>
''' The eSocial settings (the one row of configuracoes_esocial): the environment and the process version the
''' generators write as tpAmb and verProc, the certificate (.pfx) and password that sign the S-1300 event,
''' and the address of the lot reception service (empty: the service of the environment).
''' </summary>
Public Class FrmConfiguracoeseSocial

    ''' <summary>
    ''' Fills the fields from the lowest-id row of configuracoes_esocial. When the query fails or
    ''' finds no row, every field stays empty, txtCodigoPrincipal included, so the next save inserts
    ''' a new row.
    ''' </summary>
    Private Sub FrmConfiguracoeseSocial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rs As New ADODB.Recordset
        If classMySQL.Consultar("Select * From configuracoes_esocial Order By id", rs, True, True) AndAlso Not rs.EOF Then
            txtCodigoPrincipal.Text = rs.Fields("id").Value.ToString
            For i As Integer = 0 To cmbAmbiente.Items.Count - 1
                ' Only the first character of each item and of the stored value is compared. The
                ' loop does not stop at a match, so if two items share that character the last one
                ' is selected. With no match SelectedIndex stays -1 and btSalvar_Click refuses to
                ' save.
                If Strings.Left(cmbAmbiente.Items(i), 1) = Strings.Left(rs.Fields("ambiente").Value.ToString.Trim, 1) Then cmbAmbiente.SelectedIndex = i
            Next
            txtPrefixo.Text = rs.Fields("prefixo").Value.ToString
            txtCertificado.Text = rs.Fields("certificado").Value.ToString
            txtSenha.Text = rs.Fields("senha_certificado").Value.ToString
            txtEndereco.Text = rs.Fields("endereco_envio").Value.ToString
        End If
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        If cmbAmbiente.SelectedIndex = -1 Then
            MsgBox("Informe o ambiente do eSocial.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        Dim sql As String
        ' A shown id means the row already exists and is updated; an empty id means a new row is
        ' inserted.
        If txtCodigoPrincipal.Text <> "" Then
            sql = "Update configuracoes_esocial Set ambiente = @p0, prefixo = @p1, certificado = @p2, senha_certificado = @p3, endereco_envio = @p4 Where id = @p5"
        Else
            sql = "Insert Into configuracoes_esocial (ambiente, prefixo, certificado, senha_certificado, endereco_envio) Values (@p0, @p1, @p2, @p3, @p4)"
        End If
        ' The values bind to @p0 to @p5 in order, and the insert text has no @p5 placeholder for
        ' the sixth value, Val("") = 0. The whole combo text is stored as ambiente, which Load
        ' matches back by its first character. The password is passed as typed, while the other
        ' texts are trimmed.
        If Not classMySQL.ExecutarParametros(sql, cmbAmbiente.Text, txtPrefixo.Text.Trim, txtCertificado.Text.Trim, txtSenha.Text, txtEndereco.Text.Trim, Val(txtCodigoPrincipal.Text)) Then
            MsgBox("Erro ao salvar as configurações do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        ' Keeping the new id makes a second click on Salvar update this row instead of inserting
        ' another one.
        If txtCodigoPrincipal.Text = "" Then txtCodigoPrincipal.Text = getLastInsertID("configuracoes_esocial")
        MsgBox("Configurações do eSocial salvas com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
    End Sub

    Private Sub btCertificado_Click(sender As Object, e As EventArgs) Handles btCertificado.Click
        ofd.Title = "Certificado digital do empregador"
        ofd.Filter = "Certificado (*.pfx;*.p12)|*.pfx;*.p12"
        ' Cancelling the dialog leaves the current path unchanged.
        If ofd.ShowDialog(Me) = DialogResult.OK Then txtCertificado.Text = ofd.FileName
    End Sub

    Private Sub txtPrefixo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrefixo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtPrefixo)
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

End Class
