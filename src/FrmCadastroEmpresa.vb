Imports Modulos

''' <summary>
''' Cadastro > Empresa: the company row that the SEFIP, eSocial and report code read (CNPJ, legal nature,
''' tax class, CNAE, FPAS, RAT/FAP, address and contact).
''' </summary>
Public Class FrmCadastroEmpresa

    ' The columns written by Salvar, in the order of the values in Valores.
    Private ReadOnly colunas() As String = {"razao_social", "sigla", "cnpj", "cnpj_formatado", "nat_juridica", "class_tributaria", "cnae", "fpas", "rat", "fap",
                                            "data_inclusao", "ind_construtora", "pequeno_porte", "descricao_logradouro", "numero", "descricao_bairro", "cep",
                                            "id_municipio", "descricao_municipio", "descricao_estado", "nomePessoaContato", "cpfPessoaContato", "dddFoneContato",
                                            "foneContato", "rat_dif_cnae", "proc_rat_dif_cnae", "susp_rat_dif_cnae", "fap_dif_cnae", "proc_fap_dif_cnae",
                                            "susp_fap_dif_cnae", "proc_dispensa_contr_apr", "proc_dispensa_contr_pcd"}

    Private Function Valores() As Object()

        ' The mask keeps only the digits in Text; the formatted CNPJ is stored beside them.
        Dim cnpjFormatado As String = Mid(txtCNPJ.Text, 1, 2) & "." & Mid(txtCNPJ.Text, 3, 3) & "." & Mid(txtCNPJ.Text, 6, 3) & "/" & Mid(txtCNPJ.Text, 9, 4) & "-" & Mid(txtCNPJ.Text, 13, 2)

        ' Numero and Data turn unreadable text into DBNull, so those columns are stored as NULL.
        ' The check boxes are stored as 1 or 0.
        Return New Object() {txtRazaoSocial.Text, txtSigla.Text, txtCNPJ.Text, cnpjFormatado, txtNatJuridica.Text, txtClassTributaria.Text, txtCNAE.Text, txtFPAS.Text,
                             txtRAT.Text, Numero(txtFAP.Text), Data(txtDataInclusao.Text), IIf(chkConstrutora.Checked, 1, 0), IIf(chkPequenoPorte.Checked, 1, 0),
                             txtLogradouro.Text, txtNumero.Text, txtBairro.Text, txtCEP.Text, txtCodMunicipio.Text, txtMunicipio.Text, txtUF.Text,
                             txtNomeContato.Text, txtCPFContato.Text, txtDDD.Text, txtFone.Text, txtRATProcesso.Text, txtTipoProcRAT.Text, txtNumProcRAT.Text,
                             Numero(txtFAPProcesso.Text), txtTipoProcFAP.Text, txtNumProcFAP.Text, txtProcAprendiz.Text, txtProcPCD.Text}

    End Function

    ''' <summary>
    ''' Non-numeric or empty text gives DBNull.Value instead of failing the conversion. Numeric text
    ''' is stored as Decimal.
    ''' </summary>
    Private Function Numero(ByVal texto As String) As Object
        If IsNumeric(texto) Then Return CDec(texto)
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Text that is not a valid date gives DBNull.Value. Localizar shows stored dates as
    ''' dd/MM/yyyy, which this check reads back.
    ''' </summary>
    Private Function Data(ByVal texto As String) As Object
        If IsDate(texto) Then Return CDate(texto)
        Return DBNull.Value
    End Function

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click

        classPrincipal.LimparForm(Me)

    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Salvar()

    End Sub

    ''' <summary>
    ''' Updates the loaded company, or inserts a new one when none is loaded.
    ''' </summary>
    Private Sub Salvar()

        Dim SQL As String
        Dim parametros As New List(Of String)

        ' The trimmed company name must not be empty.
        If txtRazaoSocial.Text.Trim.Length <= 0 Then
            MsgBox("Razão Social obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' The masked text box holds only digits, so a complete CNPJ is exactly 14 characters.
        If txtCNPJ.Text.Length <> 14 Then
            MsgBox("CNPJ obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' With 32 columns this builds @p0 to @p31. In an UPDATE, the id takes the next index,
        ' @p32.
        For i As Integer = 0 To colunas.Length - 1
            parametros.Add("@p" & i)
        Next

        ' The hidden txtCodigoPrincipal holds the id of the loaded company: filled means UPDATE.
        If txtCodigoPrincipal.Text.Length > 0 Then
            ' For example, this gives "`razao_social`=@p0, `sigla`=@p1, ..." followed by WHERE
            ' `id`=@p32.
            SQL = "UPDATE `empresa` SET " & String.Join(", ", colunas.Select(Function(c, i) "`" & c & "`=" & parametros(i))) & " WHERE `id`=@p" & colunas.Length
            ' The id is appended after the column values, so its position matches @p with index
            ' colunas.Length. CInt turns "00007" into 7.
            If Not classMySQL.ExecutarParametros(SQL, Valores().Concat({CInt(txtCodigoPrincipal.Text)}).ToArray()) Then Exit Sub
        Else
            SQL = "INSERT INTO `empresa` (`" & String.Join("`, `", colunas) & "`) VALUES (" & String.Join(", ", parametros) & ")"
            If Not classMySQL.ExecutarParametros(SQL, Valores()) Then Exit Sub
            ' The new id is padded to five digits. Putting it in txtCodigoPrincipal makes the next
            ' Salvar update this same row instead of inserting another one.
            txtCodigoPrincipal.Text = Format(getLastInsertID("empresa"), "00000")
            txtCodigo.Text = txtCodigoPrincipal.Text
        End If

        ' This message is reached only when the statement succeeded.
        MsgBox("Empresa salva com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")

    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

        Excluir()

    End Sub

    Private Sub Excluir()

        ' A company must be loaded first, because the hidden code is the id that gets deleted.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma empresa antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Any answer other than No goes on to delete.
        If MsgBox("Deseja realmente excluir essa empresa?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir empresa") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The form is cleared and the confirmation shown only when the delete succeeds.
        If Not classMySQL.ExecutarParametros("DELETE FROM `empresa` WHERE `id`=@p0", CInt(txtCodigoPrincipal.Text)) Then Exit Sub

        classPrincipal.LimparForm(Me)

        MsgBox("Empresa excluída com sucesso.", MsgBoxStyle.Information, "Confirmação")

    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click

        PesquisaSimples()

    End Sub

    Private Sub PesquisaSimples()

        Dim frm As New Apoio.UI.frmPesquisaSimples

        frm.p1FormOrigem = Me
        ' This names the public Localizar method below.
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "empresa"
        frm.p5OrdemListagem = "`id`,`razao_social`"

        frm.p6Colunas = empresaPesqP6
        frm.p7ColunasLista = empresaPesqP7
        frm.p8ColunasFiltro = empresaPesqP8

        ' Show is modeless and makes this form the owner, so the method returns before any pick is
        ' made.
        frm.Show(Me)

    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown

        If e.KeyCode = Keys.Enter Then

            If IsNumeric(txtCodigo.Text) Then
                ' A non-numeric code is ignored. Localizar pads the id back to five digits.
                Localizar(CDbl(txtCodigo.Text))
            End If

        ElseIf e.KeyCode = Keys.F3 Then

            PesquisaSimples()

        End If

    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress

        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)

    End Sub

    Public Sub Localizar(ByVal id As Double)

        Dim Rst As New ADODB.Recordset

        ' The form is cleared first, so an id with no row leaves the fields empty.
        classPrincipal.LimparForm(Me)

        If classMySQL.ConsultarParametros("SELECT * FROM `empresa` WHERE `id`=@p0", Rst, id) Then

            If Rst.RecordCount > 0 Then

                ' For example, id 7 shows as "00007". The same value in txtCodigoPrincipal marks
                ' the company as loaded for Salvar's UPDATE and for Excluir.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                ' Appending "" turns a null column into an empty string instead of raising an
                ' error.
                txtRazaoSocial.Text = Rst.Fields("razao_social").Value & ""
                txtSigla.Text = Rst.Fields("sigla").Value & ""
                txtCNPJ.Text = Rst.Fields("cnpj").Value & ""
                txtNatJuridica.Text = Rst.Fields("nat_juridica").Value & ""
                txtClassTributaria.Text = Rst.Fields("class_tributaria").Value & ""
                txtCNAE.Text = Rst.Fields("cnae").Value & ""
                txtFPAS.Text = Rst.Fields("fpas").Value & ""
                txtRAT.Text = Rst.Fields("rat").Value & ""
                txtFAP.Text = Rst.Fields("fap").Value & ""
                ' A null date leaves the field as LimparForm left it.
                If Not IsDBNull(Rst.Fields("data_inclusao").Value) Then txtDataInclusao.Text = Format(Rst.Fields("data_inclusao").Value, "dd/MM/yyyy")
                ' Salvar stores these flags as 1 or 0. Val of "" is 0, so a null leaves the box
                ' unchecked.
                chkConstrutora.Checked = Val(Rst.Fields("ind_construtora").Value & "") = 1
                chkPequenoPorte.Checked = Val(Rst.Fields("pequeno_porte").Value & "") = 1
                txtLogradouro.Text = Rst.Fields("descricao_logradouro").Value & ""
                txtNumero.Text = Rst.Fields("numero").Value & ""
                txtBairro.Text = Rst.Fields("descricao_bairro").Value & ""
                txtCEP.Text = Rst.Fields("cep").Value & ""
                txtCodMunicipio.Text = Rst.Fields("id_municipio").Value & ""
                txtMunicipio.Text = Rst.Fields("descricao_municipio").Value & ""
                txtUF.Text = Rst.Fields("descricao_estado").Value & ""
                txtNomeContato.Text = Rst.Fields("nomePessoaContato").Value & ""
                txtCPFContato.Text = Rst.Fields("cpfPessoaContato").Value & ""
                txtDDD.Text = Rst.Fields("dddFoneContato").Value & ""
                txtFone.Text = Rst.Fields("foneContato").Value & ""
                ' The eight process fields map to the same columns, in the same order, that
                ' Valores writes, so loading and then saving returns each value to its own column.
                txtRATProcesso.Text = Rst.Fields("rat_dif_cnae").Value & ""
                txtTipoProcRAT.Text = Rst.Fields("proc_rat_dif_cnae").Value & ""
                txtNumProcRAT.Text = Rst.Fields("susp_rat_dif_cnae").Value & ""
                txtFAPProcesso.Text = Rst.Fields("fap_dif_cnae").Value & ""
                txtTipoProcFAP.Text = Rst.Fields("proc_fap_dif_cnae").Value & ""
                txtNumProcFAP.Text = Rst.Fields("susp_fap_dif_cnae").Value & ""
                txtProcAprendiz.Text = Rst.Fields("proc_dispensa_contr_apr").Value & ""
                txtProcPCD.Text = Rst.Fields("proc_dispensa_contr_pcd").Value & ""

            End If

            ' The recordset is closed only on this branch, where the query succeeded.
            Rst.Close()

        End If

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

End Class
