' Windows form for maintaining rows of the `transporte` table, with lookup by code, insert or
' update, and delete. Localizar loads a row into the text boxes, and txtCodigoPrincipal then holds
' the loaded code. While that box is empty, Salvar inserts a new row after a duplicate-code check.
' Once it is filled, Salvar updates and Excluir deletes the row with that code. PesquisaSimples
' opens a search form that calls back into Localizar.
Imports Modulos
Imports Modulos.classPrincipal
Imports Apoio.UI
Public Class FrmCadastroTransporte

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub
    ''' <summary>
    ''' Enter loads the record only when the typed code is numeric, and F3 opens the same search as
    ''' the search button.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            If IsNumeric(txtCodigo.Text) Then
                Me.Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub
    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, Me.txtCodigo, False)
    End Sub
    Private Sub txtTarifa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTarifa.KeyPress
        SomenteDouble(e.KeyChar, Me.txtTarifa, False)
    End Sub
    ''' <summary>
    ''' The search form receives this form and the method name "Localizar", so renaming Localizar or
    ''' changing its single id parameter breaks the callback from the search.
    ''' </summary>
    Private Sub PesquisaSimples()
        'Formulário de pesquisa
        Dim frm As New frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"

        frm.p3Tabela = "transporte"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = transportePesqP6
        frm.p7ColunasLista = transportePesqP7
        frm.p8ColunasFiltro = transportePesqP8
        frm.Show(Me)
    End Sub
    ''' <summary>
    ''' Clears the form first, so an id with no matching row leaves every field empty.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim strSQL As String, rs As New ADODB.Recordset
        strSQL = "SELECT * FROM `transporte` WHERE `id`=" & id
        LimparForm(Me)

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Pads the code to five digits, so id 7 is shown as "00007".
                Me.txtCodigo.Text = Format(id, "00000")
                ' Preenche os campos da tela
                Me.txtCodigoPrincipal.Text = Me.txtCodigo.Text
                Me.txtDescricao.Text = CType(rs.Fields("descricao").Value, String) & ""
                ' Tarifa comes back with a dot decimal and is shown with a comma, so "12.5"
                ' becomes "12,5".
                Me.txtTarifa.Text = Replace(rs.Fields("tarifa").Value, ".", ",")
            End If
            rs.Close()
        End If
    End Sub
    Private Sub Excluir()
        Dim strSQL As String
        ' An empty txtCodigoPrincipal means no row has been loaded or saved, so there is nothing
        ' to delete.
        If Me.txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um transporte antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        If MsgBox("Deseja realmente excluir esse transporte?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir transporte") = MsgBoxResult.No Then Exit Sub

        ' Val drops leading zeros, so "00007" becomes 7, and Str writes it as " 7" with a leading
        ' space.
        strSQL = "DELETE FROM `transporte` WHERE `id`=" & Str(Val(Me.txtCodigoPrincipal.Text))
        If classMySQL.Executar(strSQL, True, True, 0) Then
            LimparForm(Me)
            MsgBox("Transporte excluída com sucesso.", MsgBoxStyle.Information, "Confirmação")
        End If
    End Sub
    Private Sub Salvar()
        Dim mensagem As String = ""
        Dim strSQL, strSQLQuery As String, rs As ADODB.Recordset
        'Verificar campos obrigatórios
        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        'Query de Insert ou Update
        If Me.txtCodigoPrincipal.Text.Length > 0 Then
            strSQL = "UPDATE `transporte` SET "
            ' Backslashes are doubled and single quotes doubled, so O'Brien is sent as 'O''Brien'.
            strSQL = strSQL & "descricao='" & Replace(Replace(Me.txtDescricao.Text, "\", "\\"), "'", "''") & "',"
            ' The comma is turned back into a dot before Val, so "12,5" becomes 12.5, and Str
            ' always writes a dot decimal.
            strSQL = strSQL & "tarifa=" & Str(Val(Replace(Me.txtTarifa.Text, ",", "."))) & " "
            strSQL = strSQL & "WHERE `id`=" & Str(Val(Me.txtCodigoPrincipal.Text))
        Else
            'Verificar se já existe um transporte com esse código
            rs = New ADODB.Recordset
            strSQLQuery = "SELECT `id`, `descricao` " _
                        & "FROM `transporte` WHERE `id` = " & Str(Val(Me.txtCodigo.Text))
            ' If the duplicate check query fails, nothing is written.
            If Not classMySQL.Consultar(strSQLQuery, rs, True, True) Then Exit Sub
            If rs.RecordCount > 0 Then
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                Me.txtCodigo.Focus()
                rs.Close()
                Exit Sub
            End If
            'Query de Insert
            strSQL = "INSERT INTO `transporte` SET "
            strSQL = strSQL & "id=" & Str(Val(Me.txtCodigo.Text)) & ","
            strSQL = strSQL & "tarifa=" & Str(Val(Replace(Me.txtTarifa.Text, ",", "."))) & ","
            strSQL = strSQL & "descricao='" & Replace(Replace(Me.txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            rs.Close()
        End If
        'Salvar no banco de dados
        If classMySQL.Executar(strSQL, True, True, 0) Then
            ' After an insert, the new code is padded, so "7" becomes "00007", and copied into
            ' txtCodigoPrincipal so that later saves update this row.
            If Me.txtCodigoPrincipal.Text.Length <= 0 Then
                Me.txtCodigoPrincipal.Text = Me.txtCodigo.Text.PadLeft(5, "0"c)
                Me.txtCodigo.Text = Me.txtCodigoPrincipal.Text
            End If
            MsgBox("Transporte incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
        End If
    End Sub
    ''' <summary>
    ''' Runs all three checks and adds one line per empty field to mensagem, so the user sees every
    ''' missing field at once.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim ret As Boolean = True
        If Me.txtCodigo.Text.Length <= 0 Then
            ret = False
            mensagem = "O campo código é obrigatório." & vbCrLf
        End If
        If Me.txtDescricao.Text.Length <= 0 Then
            ret = False
            mensagem = mensagem & "O Campo Descrição é obrigátorio" & vbCrLf
        End If
        If Me.txtTarifa.Text.Length <= 0 Then
            ret = False
            mensagem = mensagem & "O Campo tarifa é obrigátorio" & vbCrLf
        End If
        Return ret
    End Function
End Class
