' Maintains an income-tax table: a header row in `irpf` (description and per-dependent deduction)
' and its brackets in `irpf_detalhe`, linked by `id_irpf`. The header's code in txtCodigoPrincipal
' drives everything. When it is blank, saving inserts. When it is filled, saving updates, and
' brackets can be added or deleted against it. Localizar rebuilds the form from the database and
' is called back by the search form through its method name. Brackets can only be written after
' the header has a code, so AddIRPF offers to save the header first.
Imports Modulos

Public Class frmCadastroIRPF

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' Clears the form first so rows from a previously loaded table do not stay in lvIRPF. The id
    ''' is shown zero-padded, e.g. 7 becomes "00007".
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim sql As String
        Dim rsIrpf, rsIrpfDet As New ADODB.Recordset

        'Limpar o formulário
        LimparForm(Me)

        sql = "SELECT * FROM `irpf` WHERE `id`=" & id & ""
        If Consultar(sql, rsIrpf) Then
            If rsIrpf.RecordCount > 0 Then


                txtCodigoPrincipal.Text = Format(id, "00000")
                txtMesAno.Text = rsIrpf.Fields("descricao").Value.ToString()
                txtValorDep.Text = rsIrpf.Fields("deducao_dep").Value.ToString()


                ' List columns follow a fixed order: code, description, initial bound, final
                ' bound, percentage, amount to deduct. AddIRPF and DelIRPF read the code from
                ' SubItems(0).
                sql = "SELECT * FROM `irpf_detalhe` WHERE `id_irpf` = " & id & " ORDER BY `id` "
                If Consultar(sql, rsIrpfDet) Then
                    If rsIrpfDet.RecordCount > 0 Then
                        Do While Not rsIrpfDet.EOF
                            lvIRPF.Items.Add(Format(rsIrpfDet.Fields("id").Value, "00000"))
                            lvIRPF.Items(lvIRPF.Items.Count - 1).SubItems.Add(rsIrpfDet.Fields("descricao").Value.ToString())
                            lvIRPF.Items(lvIRPF.Items.Count - 1).SubItems.Add(rsIrpfDet.Fields("faixa_inicial").Value.ToString())
                            lvIRPF.Items(lvIRPF.Items.Count - 1).SubItems.Add(rsIrpfDet.Fields("faixa_final").Value.ToString())
                            lvIRPF.Items(lvIRPF.Items.Count - 1).SubItems.Add(rsIrpfDet.Fields("percentual").Value.ToString())
                            lvIRPF.Items(lvIRPF.Items.Count - 1).SubItems.Add(rsIrpfDet.Fields("valor_deduzir").Value.ToString())
                            rsIrpfDet.MoveNext()
                        Loop
                    End If
                    ' Each recordset is closed only when its query succeeded.
                    rsIrpfDet.Close()
                End If
            End If
            rsIrpf.Close()
        End If
        ' Focus moves to the description box even when no row was found.
        txtMesAno.Focus()
        txtMesAno.SelectAll()
    End Sub

    ''' <summary>
    ''' The search form gets this form and the name "Localizar", so choosing a row ends in a call to
    ''' Localizar with that row's id.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "irpf"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = irpfPesqP6
        frm.p7ColunasLista = irpfPesqP7
        frm.p8ColunasFiltro = irpfPesqP8
        frm.Show(Me)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()

        ' Only the description is checked here. TestarCampos returns a non-empty text naming the
        ' missing fields.
        Dim controles() As Control = {txtMesAno}
        Dim nomeCampos As String = TestarCampos(controles)

        If nomeCampos.Length > 0 Then
            MsgBox(nomeCampos, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        Dim sql As String

        If txtCodigoPrincipal.Text.Trim() <> "" Then
            sql = "UPDATE `irpf` SET "
        Else
            sql = "INSERT INTO `irpf` SET "
        End If

        ' Backslashes are doubled before quotes, so the quotes added by the second Replace are not
        ' affected by the first. For example, O'Brien is sent as O''Brien.
        sql &= "`descricao`='" & txtMesAno.Text.Trim().Replace("\", "\\").Replace("'", "''") & "',"
        ' Val only reads a dot as the decimal separator and stops at the first invalid character,
        ' so commas are swapped first. For example, "189,59" becomes "189.59", then 189.59, then "
        ' 189.59" from Str. An empty box gives 0.
        sql &= "`deducao_dep`=" & Str(Val(txtValorDep.Text.Replace(",", ".")))

        If txtCodigoPrincipal.Text.Length > 0 Then
            sql &= " WHERE `id`=" & txtCodigoPrincipal.Text
        End If


        ' If the write fails, the code stays as it was, so a new record will be inserted again on
        ' the next save.
        If Not Executar(sql) Then
            Exit Sub
        End If

        ' After an insert, the new id fills the code box. Later saves then take the UPDATE path,
        ' and brackets can reference the id.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            txtCodigoPrincipal.Text = Format(ModPrincipal.getLastInsertID("irpf"), "00000")
        End If

        MsgBox("IRPF salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")

    End Sub

    ''' <summary>
    ''' Each numeric box passes its keystrokes to SomenteDouble together with the box itself.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        SomenteDouble(e.KeyChar, txtValor)
    End Sub

    Private Sub txtAliquota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota.KeyPress
        SomenteDouble(e.KeyChar, txtAliquota)
    End Sub

    Private Sub txtValorDeduzir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDeduzir.KeyPress
        SomenteDouble(e.KeyChar, txtValorDeduzir)
    End Sub

    Private Sub btAddIrpf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddIrpf.Click
        AddIRPF()
    End Sub

    Private Sub btDelIrpf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelIrpf.Click
        DelIRPF()
    End Sub

    Private Sub AddIRPF()

        ' The second length check is needed because the user may decline, or Salvar may stop on
        ' validation or a failed write, leaving the code blank.
        If Not (txtCodigoPrincipal.Text.Length > 0) Then
            If MsgBox("É necessário salvar o mês e o ano de vigênte antes de continuar." & vbCrLf & _
                      "Deseja salvar agora?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvar filho(a)") = MsgBoxResult.Yes Then
                Salvar()
            End If
            If txtCodigoPrincipal.Text.Length = 0 Then Exit Sub
        End If

        Dim lvwLinha As ListViewItem
        Dim sql As String

        If Not (txtDescricao.Text.Length > 0) Then
            MsgBox("É necessário informar a descrição para continuar.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' A filled bracket code means replace. The old row with that code is deleted from the
        ' database and the list, then inserted again with the new values.
        If txtCodigo.Text.Length > 0 Then
            sql = "DELETE FROM `irpf_detalhe` WHERE `id`=" & Str(Val(txtCodigo.Text)) & " AND `id_irpf` = " & txtCodigoPrincipal.Text
            Executar(sql)

            Dim lvLinha As ListViewItem
            For Each lvLinha In lvIRPF.Items
                ' The codes are compared as numbers, so "00003" in the list matches "3" typed in
                ' the box.
                If Convert.ToDouble(lvLinha.SubItems(0).Text) = Convert.ToDouble(txtCodigo.Text) Then
                    lvLinha.Remove()
                End If
            Next
        End If

        lvwLinha = New ListViewItem()
        sql = "INSERT INTO `irpf_detalhe` SET "
        ' An empty bracket code is sent as id 0, because Val("") is 0.
        sql &= "`id`=" & Str(Val(txtCodigo.Text)) & ","
        sql &= "`id_irpf`=" & txtCodigoPrincipal.Text & ","
        sql &= "`descricao`='" & txtDescricao.Text.Replace("\", "\\").Replace("'", "''") & "',"
        sql &= "`faixa_inicial`=" & Str(Val(txtValor.Text.Replace(",", "."))) & ","
        sql &= "`faixa_final`=" & Str(Val(txtValorFinal.Text.Replace(",", "."))) & ","
        sql &= "`percentual`=" & Str(Val(txtAliquota.Text.Replace(",", "."))) & ","
        sql &= "`valor_deduzir`=" & Str(Val(txtValorDeduzir.Text.Replace(",", ".")))

        If Not Executar(sql) Then Exit Sub

        ' The list shows the code padded to five digits, matching Localizar's format. The other
        ' columns show the typed text, not the converted numbers sent to the database.
        lvwLinha = lvIRPF.Items.Add(txtCodigo.Text.PadLeft(5, "0"c))
        lvwLinha.SubItems.Add(txtDescricao.Text)
        lvwLinha.SubItems.Add(txtValor.Text)
        lvwLinha.SubItems.Add(txtValorFinal.Text)
        lvwLinha.SubItems.Add(txtAliquota.Text)
        lvwLinha.SubItems.Add(txtValorDeduzir.Text)


        ' Numeric boxes are reset to 0; the integer is converted to the text "0".
        txtCodigo.Text = ""
        txtDescricao.Text = ""
        txtValor.Text = 0
        txtValorFinal.Text = 0
        txtAliquota.Text = 0
        txtValorDeduzir.Text = 0

    End Sub

    Private Sub DelIRPF()
        Dim lvwLinha As ListViewItem
        Dim sql As String

        If Not (lvIRPF.SelectedItems.Count > 0) Then
            MsgBox("Pelo menos uma faixa do IRPF precisa estar selecionado para continuar.", MsgBoxStyle.Information, "Excluir")
        Else
            ' Returns early only on an explicit No. Any other result goes on to delete.
            If MsgBox("Deseja excluir a faixa de IRPF selecionada?", vbQuestion + vbYesNo, "Excluir") = vbNo Then Exit Sub

            For Each lvwLinha In lvIRPF.SelectedItems
                ' A bracket code repeats across tables, so the table's id is part of the key.
                sql = "DELETE FROM `irpf_detalhe` WHERE `id`=@p0 AND `id_irpf`=@p1"
                ' Val turns a padded list code into its number, so "00003" becomes 3.
                classMySQL.ExecutarParametros(sql, Val(lvwLinha.SubItems(0).Text), Val(txtCodigoPrincipal.Text))
                lvwLinha.Remove()
            Next
        End If
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

        Excluir()

    End Sub

    Private Sub Excluir()

        If Not (txtCodigoPrincipal.Text.Length > 0) Then
            MsgBox("É necessário informar o irpf antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse IRPF?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir INSS") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim sql As String

        ' Bracket rows are removed before the header, so no `irpf_detalhe` row is left pointing at
        ' a deleted `id`. The results of neither delete are checked before the form is cleared.
        sql = "DELETE FROM `irpf_detalhe` WHERE `id_irpf`=" & txtCodigoPrincipal.Text
        Executar(sql)

        sql = "DELETE FROM `irpf` WHERE `id`=" & txtCodigoPrincipal.Text
        Executar(sql)

        LimparForm(Me)
        MsgBox("IRPF excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")

    End Sub

    ''' <summary>
    ''' Puts the cursor in the description box when the form opens.
    ''' </summary>
    Private Sub frmCadastroIRPF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtMesAno.Focus()
    End Sub

    Private Sub txtValorDep_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorDep.KeyPress
        SomenteDouble(e.KeyChar, txtValorDep)
    End Sub

    Private Sub txtValorFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorFinal.KeyPress
        SomenteDouble(e.KeyChar, txtValorFinal)
    End Sub

End Class
