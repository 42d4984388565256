' Maintains the motivo_afastamento table from a Windows form: a record is loaded into the text
' boxes, edited, saved as an insert or an update, or deleted, and the whole table can be replaced
' from a fixed-width text file. txtCodigoPrincipal holds the code of the loaded record. When it is
' filled, Salvar updates and Excluir deletes that row; when it is empty, Salvar inserts a new one.
' The linked sefip row is shown in three fields filled by LocalizarSefip, and Salvar writes its id
' to codigo_sefip. Localizar and LocalizarSefip are handed to the lookup forms as strings, so
' renaming them is not caught by the compiler.
Imports Modulos

Public Class FrmCadastroMotivo
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImportar_Click(sender As Object, e As EventArgs) Handles btImportar.Click
        Importar()
    End Sub

    Private Sub Excluir()

        ' txtCodigoPrincipal is filled only by Localizar or a successful save, so an empty value
        ' means no record is loaded.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um Motivo antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse Motivo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir Motivo") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' If Executar reports failure, the method returns early and the form keeps its contents
        ' without a confirmation.
        If Not classMySQL.Executar("DELETE FROM `motivo_afastamento` WHERE `id`=" & txtCodigoPrincipal.Text, True, True, 0) Then Exit Sub

        classPrincipal.LimparForm(Me)

        MsgBox("Motivo excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    Public Sub Localizar(id As Double)

        Dim Rst As ADODB.Recordset
        Rst = New ADODB.Recordset

        ' The form is cleared first, so an id with no matching row leaves every field empty and
        ' the next save is treated as an insert.
        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar("SELECT * FROM `motivo_afastamento` WHERE `id`=" & id, Rst, True, True) Then
            If Rst.RecordCount > 0 Then

                ' For example, id 7 becomes "00007". Copying it into txtCodigoPrincipal makes the
                ' next Salvar an update of this row.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = CStr(Rst.Fields("descricao").Value) & ""

                ' The stored codigo_sefip is used as a sefip id. LocalizarSefip clears the three
                ' sefip fields itself when no row matches.
                LocalizarSefip(Rst.Fields("codigo_sefip").Value)

            End If
            Rst.Close()
        End If

    End Sub

    Private Sub Importar()
        ofd.Title = "Abir arquivo texto de Motivos"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim arquivo As String = ofd.FileName

        Dim frmAg As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde
        frmAg.Show(Me)
        ' The form stays disabled while the file is processed and is re-enabled once the import
        ' finishes.
        Me.Enabled = False

        If System.IO.File.Exists(arquivo) Then
            ' Every existing row is deleted before the file is read, so the table ends up empty if
            ' the file has no valid lines.
            classMySQL.Executar("DELETE FROM `motivo_afastamento`", True, True, 0)
            classMySQL.Executar("ANALYZE TABLE `motivo_afastamento`", True, True, 0)

            Using objArquivo As New System.IO.StreamReader(arquivo, System.Text.Encoding.UTF8)

            Dim id As Double = 0
            Dim afast_prev As Integer = 0

            Dim descricao As String = ""
            Dim sql As String = ""
            Dim linha As String = ""

            ' Reading stops at the first empty line, and anything after it is ignored.
            Do Until objArquivo.EndOfStream = True

                linha = objArquivo.ReadLine()

                If linha <> "" Then
                    ' Each line is fixed width: columns 1-4 are the id, 5-10 a second numeric
                    ' field, and 11 onward the description. A line whose id or second field is
                    ' not numeric is skipped.
                    If Not IsNumeric(Mid(linha, 1, 4)) OrElse Not IsNumeric(Mid(linha, 5, 6)) Then Continue Do
                    ' For example, the line "0012000003Doença" gives id 12, second field 3 and
                    ' description "Doença".
                    id = CDbl(Mid(linha, 1, 4))
                    afast_prev = CInt(Mid(linha, 5, 6))
                    descricao = Mid(linha, 11)

                    ' Only id and descricao are written, so imported rows leave codigo_sefip to
                    ' the table's default.
                    sql = "INSERT INTO `motivo_afastamento` SET "
                    sql += "id=" & id & ","
                    ' Backslashes are doubled first and single quotes second, so the backslashes
                    ' are escaped once for the MySQL string literal.
                    sql += "descricao='" & descricao.Replace("\", "\\").Replace("'", "''") & "'"

                    classMySQL.Executar(sql, True, True, 0)
                Else
                    Exit Do
                End If
            Loop
            End Using

        End If

        Me.Enabled = True
        frmAg.Close()

        ' The success message depends only on the file existing; the results of the individual
        ' inserts are not checked.
        If System.IO.File.Exists(arquivo) Then
            MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")
        End If

    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' The lookup lists motivo_afastamento ordered by id and sends the chosen row back through the
    ''' method named "Localizar".
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frmP As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples
        frmP.p1FormOrigem = Me
        frmP.p2MetodoOrigem = "Localizar"
        frmP.p3Tabela = "motivo_afastamento"
        frmP.p5OrdemListagem = "`id`"
        frmP.p6Colunas = afastamentoPesqP6
        frmP.p7ColunasLista = afastamentoPesqP7
        frmP.p8ColunasFiltro = afastamentoPesqP8
        frmP.Show(Me)
    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        ' Enter loads the typed code directly, and F3 opens the search list instead.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(CDbl(txtCodigo.Text))
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()
        Dim sql As String = ""

        Dim sSql As String
        Dim bPermiteInserir As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' A loaded record is updated in place. Its id is taken from txtCodigoPrincipal, so
        ' changing txtCodigo does not move the row.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sql = "UPDATE `motivo_afastamento` SET "
            sql += "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "',"
            sql += "codigo_sefip=@p0 "
            sql += "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            'Inserindo novo Motivo
            Dim Rst As New ADODB.Recordset

            ' Val turns the typed code into a number, so "007" and "7" look up the same id.
            sSql = "SELECT `id`, `descricao` FROM `motivo_afastamento` WHERE `id` = " & Val(txtCodigo.Text)
            If Not classMySQL.Consultar(sSql, Rst, True, True) Then Exit Sub
            ' An existing id blocks the insert, and bPermiteInserir stops the later execution.
            If Rst.RecordCount > 0 Then
                bPermiteInserir = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                bPermiteInserir = True
                sql = "insert into motivo_afastamento set "
                sql += "id=" & Val(txtCodigo.Text) & ","
                sql += "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "',"
                sql += "codigo_sefip=@p0 "
            End If
            Rst.Close()
        End If


        If bPermiteInserir Then
            ' codigo_sefip holds the id of the sefip row that LocalizarSefip reads back; none picked is 0.
            If classMySQL.ExecutarParametros(sql, Val(txtIdSefip.Text)) Then
                ' After an insert, the code is padded the same way Localizar formats it, for
                ' example "7" becomes "00007". This makes a second save update the row instead of
                ' inserting a duplicate.
                If Not txtCodigoPrincipal.Text.Length > 0 Then
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If
                ' The same message is shown for both updates and inserts.
                MsgBox("Motivo de Afastamento incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If

    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btLimpaSefip_Click(sender As Object, e As EventArgs) Handles btLimpaSefip.Click
        ' Clearing txtIdSefip unlinks the sefip row on the next save.
        txtIdSefip.Text = ""
        txtSefip.Text = ""
        txtCodigoSefip.Text = ""
    End Sub

    Private Sub btPesquisaSefip_Click(sender As Object, e As EventArgs) Handles btPesquisaSefip.Click
        PesquisaSimplesSefip()
    End Sub

    ''' <summary>
    ''' The chosen sefip row comes back through LocalizarSefip, which fills only the sefip fields
    ''' and leaves the motivo being edited untouched.
    ''' </summary>
    Private Sub PesquisaSimplesSefip()
        Dim frmP As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples
        frmP.p1FormOrigem = Me
        frmP.p2MetodoOrigem = "LocalizarSefip"
        frmP.p3Tabela = "sefip"
        frmP.p5OrdemListagem = "`id`"
        frmP.p6Colunas = sefipPesqP6
        frmP.p7ColunasLista = sefipPesqP7
        frmP.p8ColunasFiltro = sefipPesqP8
        frmP.Show(Me)
    End Sub

    Public Sub LocalizarSefip(id As Double)

        Dim Rst As ADODB.Recordset
        Rst = New ADODB.Recordset

        ' The fields are cleared first, so an id with no sefip row, such as 0, leaves the link
        ' empty.
        txtIdSefip.Text = ""
        txtSefip.Text = ""
        txtCodigoSefip.Text = ""

        If classMySQL.Consultar("SELECT * FROM `sefip` WHERE `id`=" & id, Rst, True, True) Then
            If Rst.RecordCount > 0 Then
                ' The id is shown zero-padded; Salvar reads it back with Val, so the padding does
                ' not change the stored value.
                txtIdSefip.Text = Format(id, "00000")
                txtSefip.Text = Rst.Fields("descricao").Value & ""
                txtCodigoSefip.Text = Rst.Fields("codigo").Value & ""
            End If
            Rst.Close()
        End If

    End Sub

End Class
