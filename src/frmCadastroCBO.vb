' A Windows form maintains the `cbo` table through classMySQL and ADODB recordsets: it looks up,
' saves, deletes and bulk-imports occupation codes. Localizar fills the fields from a row and
' copies the padded id into txtCodigoPrincipal. That field later tells Salvar to update rather
' than insert, and tells Excluir which row to delete. After a successful save, Salvar adds a
' pending S-1030 row to `eventosEsocial`. Importar replaces the whole table with rows parsed from
' a fixed-width text file.
Imports Modulos

Public Class frmCadastroCBO
    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImportar_Click(sender As System.Object, e As System.EventArgs) Handles btImportar.Click
        Importar()
    End Sub

    Private Sub Excluir()
        Dim sql As String

        ' txtCodigoPrincipal is filled only by Localizar or by a successful insert, so an empty
        ' value means no stored record is on screen.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um CBO antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse CBO?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir CBO") = MsgBoxResult.No Then Exit Sub

        ' The key field holds padded text such as "00042", which CLng reads as 42.
        sql = "DELETE FROM `cbo` " & _
                "WHERE `id`=" & CLng(txtCodigoPrincipal.Text)
        ' When Executar reports failure, the form keeps its contents and no confirmation is shown.
        If Not classMySQL.Executar(sql, True, True, 0) Then Exit Sub

        classPrincipal.LimparForm(Me)

        MsgBox("CBO excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    ''' <summary>
    ''' The form is cleared before querying, so an id that matches no row leaves every field blank,
    ''' including txtCodigoPrincipal, and a later save inserts.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim sql As String
        Dim rst As ADODB.Recordset

        sql = "SELECT * FROM `cbo` WHERE `id`=" & id

        rst = New ADODB.Recordset

        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar(sql, rst, True, True) Then
            If rst.RecordCount > 0 Then
                ' The id is shown zero-padded to five digits, e.g. 42 becomes "00042", the same
                ' shape Salvar produces after an insert.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = rst.Fields("descricao").Value & ""

                If Not IsDBNull(rst.Fields("cbo").Value) Then txtCBO.Text = rst.Fields("cbo").Value

                ' iniValid is read as text: characters 6-7 become the month and 1-4 the year, so
                ' "2019-03..." is shown as "03/2019".
                If Not IsDBNull(rst.Fields("iniValid").Value) Then txtMesAno.Text = Mid(rst.Fields("iniValid").Value, 6, 2) & "/" & Mid(rst.Fields("iniValid").Value, 1, 4)
            End If

            rst.Close()
        End If

    End Sub

    Private Sub Importar()
        Dim file As String
        ofd.Title = "Abir arquivo texto de CBOs"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        ' Cancelling the dialog returns before anything in the table is touched.
        If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        file = ofd.FileName

        Dim aguarde As New Apoio.UI.frmAguarde

        aguarde.Show(Me)
        Me.Enabled = False

        ' The existing rows are deleted before the file is read, so the table ends up holding only
        ' what this file supplies.
        If IO.File.Exists(file) Then
            'apaga tudo
            classMySQL.Executar("DELETE FROM `cbo`", True, True, 0)
            'otimizando a tabela acima (cbo)
            classMySQL.Executar("ANALYZE TABLE `cbo`", True, True, 0)

            ' Mid returns strings, and the assignments to id (Double) and cbo (Integer) convert
            ' them implicitly; the IsNumeric check below guards those conversions.
            Dim txt As IO.StreamReader, id As Double, cbo As Integer, desc, sql, linha As String

            txt = New IO.StreamReader(file, System.Text.Encoding.UTF8)

            id = 0
            cbo = 0
            desc = ""
            sql = ""
            linha = ""

            Do While txt.EndOfStream = False
                linha = txt.ReadLine

                ' A blank line ends the import, so any lines after the first empty one are never
                ' read.
                If linha <> "" Then
                    ' Each line is fixed width: characters 1-4 are the id, 5-10 the CBO code and
                    ' the rest the description. A line with a non-numeric id or code is skipped.
                    If Not IsNumeric(Mid(linha, 1, 4)) OrElse Not IsNumeric(Mid(linha, 5, 6)) Then Continue Do
                    id = Mid(linha, 1, 4)
                    cbo = Mid(linha, 5, 6)
                    desc = Mid(linha, 11)

                    sql = "INSERT INTO `cbo` SET "
                    sql = sql & "`id`=" & id & ","
                    sql = sql & "`cbo`=" & cbo & ","
                    sql = sql & "`descricao`='" & EscaparTexto(desc) & "'"

                    ' Each line runs its own INSERT and the result is ignored, so one failing row
                    ' does not stop the rest.
                    classMySQL.Executar(sql, True, True, 0)
                Else
                    Exit Do
                End If

            Loop
            txt.Close()


        End If

        ' The form is re-enabled and the wait window closed on every path through the method.
        Me.Enabled = True
        aguarde.Close()
        MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")
    End Sub

    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub
    ''' <summary>
    ''' The search form is given this form, the name of Localizar and column lists from
    ''' modVariavelPesq, and is shown without blocking this form.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "cbo"
        frm.p5OrdemListagem = "`id`"
        frm.p6Colunas = modVariavelPesq.cboPesqP6
        frm.p7ColunasLista = modVariavelPesq.cboPesqP7
        frm.p8ColunasFiltro = modVariavelPesq.cboPesqP8
        frm.Show(Me)
    End Sub
    Private Sub txtCodigo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                ' The text is converted implicitly to the Double that Localizar expects.
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()
        Dim sql, sqlV As String
        Dim rst As ADODB.Recordset
        Dim rstTemp As ADODB.Recordset

        sql = ""
        sqlV = ""
        Dim valid As Boolean = True

        ' Checks run in order (code present, description present, code numeric, CBO numeric), and
        ' the first failure stops the save with a message.
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        Dim codigo As Long
        Dim codigoCBO As Long

        If Not Long.TryParse(txtCodigo.Text, codigo) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If Not Long.TryParse(txtCBO.Text, codigoCBO) Then
            MsgBox("CBO inválido.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' A filled txtCodigoPrincipal means the record came from the database, so it is updated by
        ' that key. Otherwise a new row is inserted with the typed code.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sql = "UPDATE `cbo` SET "
            sql = sql & "`descricao`='" & EscaparTexto(txtDescricao.Text) & "',"
            ' iniValid is written only when the field has text, so on update an empty field keeps
            ' the stored value. Positions 1-2 are taken as the month and 3-6 as the year, so the
            ' text "032019" becomes '2019-03'.
            If txtMesAno.Text.Length > 0 Then sql = sql & "`iniValid`= '" & Mid(txtMesAno.Text, 3, 4) & "-" & Mid(txtMesAno.Text, 1, 2) & "',"
            sql = sql & "`cbo`=" & codigoCBO & " "
            sql = sql & "WHERE `id`=" & CLng(txtCodigoPrincipal.Text)
        Else
            rstTemp = New ADODB.Recordset

            ' Before inserting, the typed code is looked up so a duplicate id is rejected with a
            ' message instead of failing in the database.
            sqlV = "SELECT `id`, `descricao` FROM `cbo` WHERE `id` = " & codigo
            If Not classMySQL.Consultar(sqlV, rstTemp, True, True) Then
                MsgBox("Não foi possível verificar o código na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Sub
            End If

            ' When the code already exists, valid stays False and no SQL is executed below.
            If rstTemp.RecordCount > 0 Then
                valid = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                valid = True
                sql = "INSERT INTO `cbo` SET "
                sql = sql & "`id`=" & codigo & ","
                sql = sql & "`cbo`=" & codigoCBO & ","
                If txtMesAno.Text.Length > 0 Then sql = sql & "`iniValid`= '" & Mid(txtMesAno.Text, 3, 4) & "-" & Mid(txtMesAno.Text, 1, 2) & "',"
                sql = sql & "`descricao`='" & EscaparTexto(txtDescricao.Text) & "' "
            End If

            rstTemp.Close()
        End If

        If valid Then
            rst = New ADODB.Recordset
            Dim ultimoEvento As Integer = 0

            If classMySQL.Executar(sql, True, True, 0) = True Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After an insert, the key is padded the same way Localizar pads it, e.g. "42"
                    ' becomes "00042". Further saves of this record then take the UPDATE branch.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                'verificando o ultimo movimento que ja foi gravado
                sqlV = "SELECT MAX(IFNULL(`id`,0)) id FROM `eventosEsocial` "
                ' On an empty table MAX returns NULL, and assigning that to an Integer throws. The
                ' Catch below turns that case into 0.
                classMySQL.Consultar(sqlV, rst, True, True)
                If rst.RecordCount > 0 Then
                    Try
                        ultimoEvento = rst.Fields("id").Value
                    Catch ex As Exception
                        ultimoEvento = 0
                    End Try
                End If
                If IsNothing(rst) = False Then rst.Close()
                'fim da verificação

                Try
                    ' The event id is the current maximum plus one, e.g. 17 gives 18; it is
                    ' computed here rather than by the database.
                    ultimoEvento = ultimoEvento + 1
                    sql = "INSERT INTO `eventosEsocial` ("
                    sql = sql & "`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`) VALUES ("
                    sql = sql & ultimoEvento & ", "
                    sql = sql & "'S-1030 - Tabela de Cargos/Empregos Públicos.', "
                    sql = sql & "'" & ModPrincipal.eSocialPendenteEnvio & "', "
                    sql = sql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    sql = sql & ModPrincipal.getEmpresa & ", "
                    sql = sql & "'" & ModPrincipal.GetGUID & "', "
                    ' The identificador links the event to the saved CBO's numeric id.
                    sql = sql & "'" & CLng(txtCodigo.Text) & "')"

                    ' Any exception while building or running this insert is swallowed, so the
                    ' success message still appears.
                    classMySQL.Executar(sql, True, True, 0)
                Catch ex As Exception

                End Try

                MsgBox("CBO incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If
    End Sub

    Private Shared Function EscaparTexto(ByVal valor As String) As String
        ' Backslashes and single quotes are doubled so the text stays inside a quoted MySQL
        ' literal, e.g. "Mestre d'obras" becomes "Mestre d''obras".
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub

    Private Sub txtCBO_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCBO.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCBO, False)
    End Sub

    Private Sub txtCBO_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCBO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim codigoCBO As Long
            If txtCBO.Text.Length > 0 AndAlso Long.TryParse(txtCBO.Text, codigoCBO) Then
                Dim rstCBO As New ADODB.Recordset
                ' The lookup is by CBO code, not id, and the value is passed as a parameter; when
                ' several rows share the code, the first returned row is loaded.
                If classMySQL.ConsultarParametros("SELECT `id` FROM `cbo` WHERE `cbo`=@p0", rstCBO, codigoCBO) Then
                    ' CDbl matches the Double parameter of Localizar, which then reloads the whole
                    ' record by its id.
                    If rstCBO.RecordCount > 0 Then Localizar(CDbl(rstCBO.Fields("id").Value))
                    rstCBO.Close()
                End If
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub
End Class
