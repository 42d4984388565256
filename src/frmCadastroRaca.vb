' Maintains the raca table (numeric id plus description) through a form with a code box, a
' description box and txtCodigoPrincipal, which holds the code of the loaded record and stays
' empty for a new one. Salvar uses txtCodigoPrincipal to choose between UPDATE and INSERT, and
' Excluir requires it to be filled. Localizar fills all three boxes, either from Enter in the code
' box or from the search form. Importar rebuilds the whole table from a fixed-layout text file.
' Every statement goes through classMySQL, and classPrincipal.LimparForm resets the form.
Imports System.Windows.Forms
Imports Modulos
Public Class frmCadastroRaca

    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub
    ''' <summary>
    ''' Opens the search form without blocking this one, passing this form and the name of its
    ''' public Localizar method along with the table, its ordering and the column lists.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim oFrm As New Apoio.UI.frmPesquisaSimples
        With oFrm
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "raca"
            .p5OrdemListagem = "`id`"
            .p6Colunas = racaPesqP6
            .p7ColunasLista = racaPesqP7
            .p8ColunasFiltro = racaPesqP8
            .Show(Me)
        End With
    End Sub

    Private Sub btImportar_Click(sender As System.Object, e As System.EventArgs) Handles btImportar.Click
        Importar()
    End Sub


    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    ''' <summary>
    ''' Deletes only a record that is already loaded; Val turns a padded code such as "00012" into
    ''' 12 for the WHERE clause.
    ''' </summary>
    Private Sub Excluir()
        Dim sSQL As String
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma Raça/Cor antes de excluir.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
        Else
            If MsgBox("Deseja realmente excluir essa raça/cor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir CBO") = MsgBoxResult.Yes Then
                sSQL = "DELETE FROM `raca` WHERE `id`=" & Val(txtCodigoPrincipal.Text)
                ' When the delete fails, the method leaves at once, so the form keeps its contents
                ' and no success message appears.
                If Not classMySQL.Executar(sSQL, True, True, 0) Then Exit Sub
                Call classPrincipal.LimparForm(Me)
                MsgBox("Raça/Cor excluído com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Confirmação")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears the form first, so an id with no row leaves it blank. On a hit, 12 is shown as
    ''' "00012" and copied into txtCodigoPrincipal, which marks the record as existing for Salvar
    ''' and Excluir.
    ''' </summary>
    Public Sub Localizar(id As Double)
        Dim sSQL As String
        Dim rs As New ADODB.Recordset
        sSQL = "SELECT `descricao` FROM `raca` WHERE `id`=" & id
        Call classPrincipal.LimparForm(Me)
        If classMySQL.Consultar(sSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                ' Concatenating with "" turns a database null into an empty string.
                txtDescricao.Text = rs.Fields("descricao").Value & ""
            End If
            ' The recordset is closed only when the query succeeded.
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole table rather than merging, and shows a wait form while it runs.
    ''' </summary>
    Private Sub Importar()
        Dim sPath As String
        ofd.Title = "Abir arquivo texto de Raça/Cor"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        sPath = ofd.FileName
        If Not System.IO.File.Exists(sPath) Then Exit Sub
        Dim frm As New Apoio.UI.frmAguarde
        frm.Show(Me)
        'Vou reimportar tudo do zero...
        Me.Enabled = False
        If System.IO.File.Exists(sPath) Then
            ' Every row is deleted before any line is read, so a file with no valid lines leaves
            ' the table empty.
            classMySQL.Executar("DELETE FROM `raca`", True, True, 0)
            classMySQL.Executar("ANALYZE TABLE `raca`", True, True, 0)
            Dim stFile As IO.StreamReader
            Dim sCod, sTex As String
            Dim sLinha As String
            stFile = New IO.StreamReader(sPath, System.Text.Encoding.UTF8)
            sCod = ""
            sTex = ""
            Dim nCod As Double = 0
            Do While (stFile.EndOfStream = False)
                sLinha = stFile.ReadLine()
                ' Each line is fixed-layout: the code is in characters 1 to 4, and the description
                ' runs from character 8 to the end of the line. A line whose first four characters
                ' are not numeric, such as a blank line, is skipped.
                If Not IsNumeric(Microsoft.VisualBasic.Mid(sLinha, 1, 4)) Then Continue Do
                ' For example, "0012   Parda" gives id 12 and description "Parda"; characters 5 to
                ' 7 are ignored.
                nCod = Microsoft.VisualBasic.Mid(sLinha, 1, 4)
                sCod = Microsoft.VisualBasic.Mid(sLinha, 8)
                sTex = "INSERT INTO `raca` SET "
                sTex = sTex & "id=" & nCod & ","
                ' Backslashes and single quotes are doubled so the description stays inside the
                ' MySQL string literal.
                sTex = sTex & "descricao='" & sCod.Replace("\", "\\").Replace("'", "''") & "'"
                ' The result of each insert is ignored, so the loop goes on and the success
                ' message appears whatever happened.
                classMySQL.Executar(sTex, True, True, 0)
            Loop
            stFile.Close()
        End If
        ' Restores the form and closes the wait form.
        Me.Enabled = True
        frm.Close()
        MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Importação")
    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Localizar takes a Double, and the IsNumeric test keeps non-numeric text from
            ' reaching that conversion.
            If IsNumeric(txtCodigo.Text) Then
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    ''' <summary>
    ''' When a record is loaded, the update is keyed on txtCodigoPrincipal, so an edited code box is
    ''' ignored. Otherwise the code is first looked up, and an existing id blocks the insert.
    ''' </summary>
    Private Sub Salvar()
        Dim sSQL As String = ""
        Dim sAux As String
        Dim bOK As Boolean = True
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
        ElseIf txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
        Else
            If txtCodigoPrincipal.Text.Length > 0 Then
                sSQL = "UPDATE `raca` SET "
                sSQL = sSQL & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
                sSQL = sSQL & "WHERE `id`=" & Val(txtCodigoPrincipal.Text)
            Else
                Dim rs As New ADODB.Recordset
                sAux = "SELECT `id`, `descricao` FROM `raca` WHERE `id` = " & Val(txtCodigo.Text)
                If Not classMySQL.Consultar(sAux, rs, True, True) Then Exit Sub
                If rs.RecordCount > 0 Then
                    bOK = False
                    MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    txtCodigo.Focus()
                Else
                    bOK = True
                    sSQL = "INSERT INTO raca set "
                    sSQL = sSQL & "id=" & Val(txtCodigo.Text) & ","
                    sSQL = sSQL & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
                End If
                rs.Close()
            End If
            ' bOK is False only when the new code already exists.
            If bOK Then
                If classMySQL.Executar(sSQL, True, True, 0) Then
                    If txtCodigoPrincipal.Text.Length <= 0 Then
                        ' After a successful insert, "12" becomes "00012" in both boxes, so the
                        ' next save on this form runs as an UPDATE.
                        txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                        txtCodigo.Text = txtCodigoPrincipal.Text
                    End If
                    MsgBox("Raça/Cor incluído com sucesso.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Salvo com sucesso")
                End If
            End If
        End If
    End Sub

    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        ' Salvar inserts only while txtCodigoPrincipal is empty, so a new record depends on the
        ' form being cleared here.
        classPrincipal.LimparForm(Me)
    End Sub
End Class
