' Maintains clock model records in the relogio_cadastro table: the user types a numeric code or
' opens a search dialog, Localizar loads the description, and Salvar or Excluir write changes back
' through Consultar and Executar. txtCodigoPrincipal holds the code of the loaded record and
' decides the mode. When it is empty, saving inserts a new row; when it is filled, saving updates
' that row and deletion is allowed. After a load or an insert the code box is locked, so the key
' cannot change under an existing record.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class FrmCadastroRelogio

    'botao fechar
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    'botao pesquisar modelo de relogio
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    'botao excluir modelo de relogio
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    'botao salvar modelo de relogio
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    'botao criar novo modelo de relogio
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        ' Unlocks the code box, which Localizar and Salvar disable once a record exists, so a new
        ' code can be typed.
        txtCodigo.Enabled = True
        LimparForm(Me)
    End Sub

    'txt so aceita numeros
    Private Sub txtCodigo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        ' Enter loads the typed code only when it is numeric; F3 opens the search dialog instead.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    ''' <summary>
    ''' Public because PesquisaSimples passes its name to the search dialog, which calls it back
    ''' with the chosen id. The form is cleared before querying, so a code with no row leaves
    ''' nothing from the previous record on screen.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim strCodigo As String = "SELECT `descricao` FROM `relogio_cadastro` WHERE `id`=" & id
        '
        Dim rs As New Recordset
        '
        LimparForm(Me)
        '
        If Consultar(strCodigo, rs, True, True) Then
            If rs.RecordCount > 0 Then
                '
                txtCodigo.Text = id
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = rs.Fields("descricao").Value & ""
                '
                If id = 99 Then
                    txtCodigo.Enabled = False
                    txtDescricao.Enabled = False
                Else
                    txtCodigo.Enabled = False
                    txtDescricao.Enabled = True
                End If
                '
            End If
            '
            rs.Close()
            '
        End If
    End Sub

    Private Sub PesquisaSimples()
        ' Shows the dialog non-modally, owned by this form, and hands it the table, sort order and
        ' shared column settings.
        Dim f As New Apoio.UI.frmPesquisaSimples
        f.p1FormOrigem = Me
        f.p2MetodoOrigem = "Localizar"
        f.p3Tabela = "relogio_cadastro"
        f.p5OrdemListagem = "`id`"
        f.p6Colunas = modeloRelogioPesqP6
        f.p7ColunasLista = modeloRelogioPesqP7
        f.p8ColunasFiltro = modeloRelogioPesqP8
        '
        f.Show(Me)
    End Sub

    Private Sub Salvar()
        ' Both fields are required before any SQL is built.
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        ElseIf txtDescricao.Text.Length <= 0 Then
            MsgBox("Modelo é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        '
        Dim Query As String

        ' A filled txtCodigoPrincipal means a record is loaded, so this is an update; otherwise it
        ' is an insert.
        If txtCodigoPrincipal.Text.Length > 0 Then
            '
            Query = "UPDATE `relogio_cadastro` SET "
            ' Backslashes and single quotes are doubled so the text stays inside the SQL literal,
            ' e.g. it's becomes it''s.
            Query = Query & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "'"
            Query = Query & "WHERE `id`=" & Val(txtCodigoPrincipal.Text)
            '
        Else

            '
            Dim rs As New Recordset
            ' Checks for a duplicate id before inserting; if the query itself fails, the save
            ' stops without a message.
            Dim strCodigo As String = "SELECT * FROM `relogio_cadastro` WHERE `id` = " & Val(txtCodigo.Text)
            If Not Consultar(strCodigo, rs, True, True) Then Exit Sub

            If rs.RecordCount > 0 Then
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
                rs.Close()
                Exit Sub
            End If
            '
            Query = "INSERT INTO `relogio_cadastro` SET "
            Query = Query & "id=" & Val(txtCodigo.Text) & ","
            Query = Query & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            rs.Close()
        End If

        If Executar(Query, True, True, 0) Then
            '
            If txtCodigoPrincipal.Text.Length <= 0 Then
                ' After an insert the code is padded to five digits, e.g. 42 becomes 00042, and
                ' stored as the loaded key so the next save updates. Val("00042") still gives 42,
                ' so later queries match.
                txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0")
                txtCodigo.Text = txtCodigoPrincipal.Text
                txtCodigo.Enabled = False
                txtDescricao.Enabled = True
            End If
            '
            MsgBox("Ocorrência incluída com sucesso.", vbInformation, "Salvo com sucesso")
            '
        End If
        '
    End Sub

    Private Sub Excluir()

        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um modelo de relógio antes de excluir.", vbExclamation, "Informação requerida")
            Exit Sub
        End If

        Dim Resp As Short = MsgBox("Deseja realmente excluir esse modelo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir Modelo")
        If Resp = vbNo Then
            Exit Sub
        End If
        '
        Dim rs As New Recordset
        ' Blocks deletion while relogioconfiguracao still references this model. txtCodigo and
        ' txtCodigoPrincipal hold the same code after a load or an insert.
        Dim strCodigo As String = "SELECT * FROM `relogioconfiguracao` WHERE `id_modelo` = " & Val(txtCodigo.Text)
        Consultar(strCodigo, rs, True, True)

        If rs.RecordCount > 0 Then
            MsgBox("Exclusão Cancelada. Modelo está sendo usado na Configuração do Relógio.", MsgBoxStyle.Critical, "Folha.Net")
            rs.Close()
            Exit Sub
        End If

        Dim Query As String
        '
        Query = "DELETE FROM `relogio_cadastro` WHERE `id`=" & Val(txtCodigoPrincipal.Text)
        ' On success, the form returns to the new-record state with the code box unlocked.
        If Executar(Query, True, True, 0) Then
            txtCodigo.Enabled = True
            LimparForm(Me)
            MsgBox("Modelo excluído com sucesso.", vbInformation, "Confirmação")
        End If
        rs.Close()
    End Sub
End Class
