' Maintains rows of the `rubricasfolha` table: a record is loaded by code, edited, saved as a new
' or existing row, or deleted. A record reaches the form either from the search window or from
' pressing Enter in the code box, and both paths go through Localizar. Localizar stores the loaded
' id in txtCodigoPrincipal. That field is the shared state: Salvar issues an UPDATE when it is
' filled and an INSERT when it is empty, and Excluir refuses to run while it is empty.
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Modulos.classExecutaSQL
Imports System.Data.Odbc

Public Class FrmCadastroRubrica
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    Private Sub PesquisaSimples()
        ' The search window is given this form, the text "Localizar" as the origin method, the
        ' table, the sort order and the three column sets from rubricaPesqP6 to rubricaPesqP8.
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "rubricasfolha"
        frm.p5OrdemListagem = "`id`,`nome`"
        frm.p6Colunas = rubricaPesqP6
        frm.p7ColunasLista = rubricaPesqP7
        frm.p8ColunasFiltro = rubricaPesqP8
        frm.Show(Me)
    End Sub
    ''' <summary>
    ''' Clears the form, then fills it from the row with this id. The id is shown with five digits
    ''' in both code boxes, so 42 becomes "00042". If no row matches, the form stays cleared and
    ''' txtCodigoPrincipal stays empty, so a later save inserts.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim sSQL As String
        Dim rsTemp As New ADODB.Recordset

        LimparForm(Me)
        ' Starts unchecked so that a row without an active end date shows no end date.
        txtDataFinal.Checked = False

        sSQL = "SELECT * FROM `rubricasfolha` WHERE `id` = " & id
        If Consultar(sSQL, rsTemp, True, True) Then
            If rsTemp.RecordCount > 0 Then

                txtCodigoPrincipal.Text = Format(id, "00000")
                txtCodigo.Text = txtCodigoPrincipal.Text

                txtRubrica.Text = CStr(rsTemp("nome").Value)
                txtDescricao.Text = CStr(rsTemp("descricao").Value)
                txtDataInicial.Value = Format(rsTemp("dt_inicio").Value, "yyyy-MM-dd")
                ' The end date is shown only when termino is non-null and equal to 1; otherwise
                ' dt_final is ignored.
                If Not IsDBNull(rsTemp("termino").Value) Then
                    If rsTemp("termino").Value = 1 Then
                        txtDataFinal.Checked = True
                        txtDataFinal.Value = Format(rsTemp("dt_final").Value, "yyyy-MM-dd")
                    End If
                End If
            End If
            rsTemp.Close()
        End If

        txtCodigo.Focus()
    End Sub
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                ' Localizar takes a Double, so the text is converted implicitly; the IsNumeric
                ' check keeps non-numeric text from reaching it.
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
        ' Both dates start at today and the end date starts unchecked, so a new record has no end
        ' date until one is ticked.
        txtDataFinal.Value = Now
        txtDataFinal.Checked = False
        txtDataInicial.Value = Now

    End Sub
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()
        Dim mensagem As String = ""

        ' VerificarCampos fills the message with every missing field before it is shown.
        If Not VerificarCampos(mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
        Else

            Dim sSQL1 As String

            If txtCodigoPrincipal.Text.Trim <> "" Then
                sSQL1 = "UPDATE `rubricasfolha` SET "

            Else
                ' On insert, the typed code must not already exist; a failed query or a duplicate
                ' aborts before any statement is built.
                Dim rsTemp As New ADODB.Recordset, sSQL As String
                sSQL = "SELECT `id`, `descricao` FROM `rubricasfolha` WHERE `id` = " & Val(txtCodigo.Text)
                If Not Consultar(sSQL, rsTemp, True, True) Then
                    Exit Sub
                End If

                If rsTemp.RecordCount > 0 Then

                    MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                    txtCodigo.Focus()
                    rsTemp.Close()
                    Exit Sub

                End If
                rsTemp.Close()

                ' MySQL's INSERT ... SET form lets the insert and the update share the column
                ' assignments that follow.
                sSQL1 = "INSERT INTO `rubricasfolha` SET "
                sSQL1 = sSQL1 & "id=" & Val(txtCodigo.Text) & ","

            End If

            ' Backslashes are doubled before quotes, so a typed backslash cannot escape the
            ' closing quote of the literal.
            sSQL1 = sSQL1 & "nome='" & txtRubrica.Text.Trim.Replace("\", "\\").Replace("'", "''") & "',"
            sSQL1 = sSQL1 & "descricao='" & txtDescricao.Text.Trim.Replace("\", "\\").Replace("'", "''") & "',"
            sSQL1 = sSQL1 & "dt_inicio='" & Format(txtDataInicial.Value, "yyyy-MM-dd") & "',"
            If txtDataFinal.Checked Then
                sSQL1 = sSQL1 & "termino=1,"
                sSQL1 = sSQL1 & "dt_final='" & Format(txtDataFinal.Value, "yyyy-MM-dd") & "',"
            Else
                sSQL1 = sSQL1 & "termino=0,"
            End If

            ' Every branch leaves a trailing comma, which is removed so the list ends at the last
            ' assignment.
            If Microsoft.VisualBasic.Right(sSQL1, 1) = "," Then
                sSQL1 = Microsoft.VisualBasic.Left(sSQL1, Len(sSQL1) - 1)
            End If

            ' Only an update gets a WHERE clause; an insert has none.
            If txtCodigoPrincipal.Text.Length > 0 Then
                sSQL1 = sSQL1 & " WHERE `id`=" & txtCodigoPrincipal.Text
            End If

            If Executar(sSQL1, True, True, 0) Then
                ' After an insert the typed code is padded, for example "7" becomes "00007", and
                ' stored as the loaded id. A second save then updates this row instead of
                ' inserting it again.
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If
                MsgBox("Rubrica salva com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Both checks always run, so the message lists each empty field. The result is False if either
    ''' is empty. Lengths are not trimmed, so a field with only spaces passes.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True

        If txtCodigo.Text.Length <= 0 Then
            VerificarCampos = False
            mensagem = "O Campo código é obrigátorio" & vbNewLine
        End If

        If txtRubrica.Text.Length <= 0 Then
            VerificarCampos = False
            mensagem = mensagem & "O Campo Rubrica é obrigátorio" & vbNewLine
        End If

    End Function
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub
    Private Sub Excluir()
        Dim sSQL As String

        ' Deleting needs a loaded record, because the id comes from txtCodigoPrincipal and not
        ' from the typed code.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma Rubrica antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
        Else

            If MsgBox("Deseja realmente excluir essa Rubrica?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Excluir colaborador") = MsgBoxResult.No Then
                Exit Sub
            End If
            sSQL = "DELETE FROM `rubricasfolha` WHERE `id`=" & txtCodigoPrincipal.Text
            If Executar(sSQL, True, True, 0) Then

                LimparForm(Me)

                MsgBox("Rubrica excluída com sucesso.", MsgBoxStyle.Information, "Confirmação")
            End If
        End If

    End Sub
End Class
