' Windows Forms screen for keeping the categoria table: it looks up a category by code, saves it
' as a new or existing row, deletes it, or replaces the whole table from a fixed-column text file.
' Each category is also linked to one row of categoria_sefip and one of categoriaesocial, shown in
' their own id and description boxes. Localizar fills the hidden txtCodigoPrincipal, and Salvar
' and Excluir use that box to tell a loaded record from a new one. Every statement is built as
' text and run through classMySQL.Consultar or classMySQL.Executar, with free text passed through
' EscaparTexto first.
Imports Modulos
Imports ADODB

Public Class frmCadastroCategoria
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        Call Importar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Call Excluir()
    End Sub
    ''' <summary>
    ''' Deletion keys on txtCodigoPrincipal, which this form fills in Localizar and after an insert
    ''' in Salvar, not on txtCodigo. A code that was typed but never loaded therefore cannot be
    ''' deleted.
    ''' </summary>
    Private Sub Excluir()
        Dim sSQL As String

        'Verifica se existe um código para ser excluído
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma categoria antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        'solicita confirmação ao usuário
        If MsgBox("Deseja realmente excluir essa categoria?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Excluir CBO") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Val turns the padded text into a number, so "00012" gives 12 and the clause reads id=12.
        sSQL = "DELETE FROM `categoria` WHERE `id`=" & Val(txtCodigoPrincipal.Text)

        ' If the statement fails, the form is left as it is and no success message appears.
        If Not classMySQL.Executar(sSQL, True, True, 0) Then Exit Sub

        'Limpa o form
        Call classPrincipal.LimparForm(Me)

        'Informa ao usário que o processo foi realizado com sucesso.
        MsgBox("Categoria excluída com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    ''' <summary>
    ''' Loads one category by id. The form is cleared before the query, so when no row matches or
    ''' the query fails, the screen ends up empty rather than showing the previous record.
    ''' PesquisaSimples passes this method's name to the search dialog as the text "Localizar", so
    ''' renaming it means changing that string too.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim sSQL As String
        Dim rsConsulta As New ADODB.Recordset

        sSQL = "SELECT * FROM `categoria` WHERE `id`=" & id

        'Limpa o form
        Call classPrincipal.LimparForm(Me)

        'Executa a consulta
        If Not classMySQL.Consultar(sSQL, rsConsulta, True, True) Then
            Exit Sub
        End If

        If rsConsulta.RecordCount > 0 Then

            ' Format pads the number to five digits, so 12 becomes "00012". Copying it to
            ' txtCodigoPrincipal marks the record as loaded, which makes Salvar run an update and
            ' lets Excluir delete it.
            txtCodigo.Text = Format(id, "00000")
            txtCodigoPrincipal.Text = txtCodigo.Text
            'carrega os dados nas caixas de textos
            txtDescricao.Text = rsConsulta.Fields("descricao").Value & ""

            ' idSefip and idEsocial may be NULL. These checks keep DBNull from being passed to the
            ' Double parameter, which would not convert, and leave the linked boxes blank instead.
            If Not IsDBNull(rsConsulta.Fields("idSefip").Value) Then
                Call LocalizarSefip(rsConsulta.Fields("idSefip").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("idEsocial").Value) Then
                Call LocalizarEsocial(rsConsulta.Fields("idEsocial").Value)
            End If

        End If

        rsConsulta.Close()
    End Sub

    ''' <summary>
    ''' Replaces the whole categoria table with the contents of a chosen text file: every existing
    ''' row is deleted, then one INSERT runs per valid line. Imported rows get only id and
    ''' descricao, so this path leaves idSefip and idEsocial unset.
    ''' </summary>
    Private Sub Importar()
        With Me.ofd
            .Title = "Abir arquivo texto das categorias"
            .Filter = "Arquivos Textos (*.txt)|*.txt"
            If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        ' A cancelled dialog returns above; File.Exists below still decides whether anything is
        ' deleted and imported.
        Dim arquivoTexto As String = Me.ofd.FileName

        Dim frmAguarde As New Apoio.UI.frmAguarde
        Call frmAguarde.Show(Me)
        ' The form is disabled while the wait window shows, so its buttons cannot start another
        ' action during the import.
        Me.Enabled = False

        'Verifica se o arquivo selecionado exite. Se existir ele vai realizar a importação.
        If System.IO.File.Exists(arquivoTexto) Then
            Dim sSQL As String
            'Exclui os dados existentes.
            sSQL = "DELETE FROM `categoria`"
            ' The delete runs before any line is read, so a file with no valid lines leaves the
            ' table empty.
            Call classMySQL.Executar(sSQL, True, True, 0)

            'Analisa a tabela
            sSQL = "ANALYZE TABLE `categoria`"
            Call classMySQL.Executar(sSQL, True, True, 0)

            Dim objArquivo As New System.IO.StreamReader(arquivoTexto, System.Text.Encoding.UTF8)
            Dim inCodigo As Double = 0
            Dim stNome As String = ""
            Dim stSQL As String = ""
            Dim stLinha As String = ""

            While Not objArquivo.EndOfStream
                'Le a Linha
                stLinha = objArquivo.ReadLine()
                ' Columns 1 to 4 hold the code and text from column 8 on is the description;
                ' columns 5 to 7 are skipped. A line "0012   Example" gives id 12 and description
                ' "Example". A line whose first four characters are not numeric is skipped.
                If Not IsNumeric(Mid(stLinha, 1, 4)) Then Continue While
                ' The four characters are converted to Double implicitly, and the IsNumeric check
                ' just above guards that conversion.
                inCodigo = Mid(stLinha, 1, 4)
                stNome = Mid(stLinha, 8)

                stSQL = "INSERT INTO `categoria` SET "
                stSQL = stSQL & "`id`=" & inCodigo & ","
                stSQL = stSQL & "`descricao`='" & EscaparTexto(stNome) & "'"
                Call classMySQL.Executar(stSQL, True, True, 0)
            End While
            objArquivo.Close()
        End If

        ' These steps run whether or not the file existed, so the form is re-enabled and the wait
        ' window closed in both cases.
        Me.Enabled = True
        frmAguarde.Close()
        MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")

    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Call PesquisaSimples()
    End Sub

    ''' <summary>
    ''' Show opens the search dialog without waiting, so this method returns at once and reads
    ''' nothing back from it.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "categoria"
        frm.p5OrdemListagem = "`id`"
        frm.p6Colunas = modVariavelPesq.categoriaPesqP6
        frm.p7ColunasLista = modVariavelPesq.categoriaPesqP7
        frm.p8ColunasFiltro = modVariavelPesq.categoriaPesqP8
        Call frm.Show(Me)
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        ' Enter looks up the typed code and F3 opens the search dialog. The text becomes a Double
        ' when passed to Localizar, which the IsNumeric check allows.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Call Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub
    ''' <summary>
    ''' Chooses between UPDATE and INSERT by whether txtCodigoPrincipal holds a loaded code. An
    ''' update keys on txtCodigoPrincipal, so editing txtCodigo on a loaded record does not change
    ''' its id. An insert first checks that the id in txtCodigo is free and refuses to write a
    ''' duplicate.
    ''' </summary>
    Sub Salvar()
        Dim stSQL As String = ""
        Dim stConsulta As String
        Dim permitirGravar As Boolean = True
        Dim mensagem As String = ""

        ' VerificarCampos ensures the code, the description and both linked ids are not empty
        ' before any SQL is built, so the Val calls below always have text to read.
        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then
            'Montar a query de Update 
            stSQL = "UPDATE `categoria` SET "
            stSQL &= "`descricao`='" & EscaparTexto(txtDescricao.Text) & "', "
            stSQL &= "`idSefip`=" & Val(txtIdSefip.Text) & ", "
            stSQL &= "`idEsocial`=" & Val(txtIdEsocial.Text) & " "
            stSQL &= "WHERE `id`=" & Val(txtCodigoPrincipal.Text)

        Else
            Dim rsConsulta As New ADODB.Recordset

            'verificar se código já existe cadstrado. Não pode duplicar registro.
            stConsulta = "SELECT `id`, `descricao` FROM `categoria` WHERE `id` = " & Val(txtCodigo.Text)
            If Not classMySQL.Consultar(stConsulta, rsConsulta, True, True) Then Exit Sub

            If rsConsulta.RecordCount > 0 Then
                permitirGravar = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                permitirGravar = True

                'Montar query de insert
                stSQL = "INSERT INTO `categoria` SET "
                stSQL &= "`id`=" & Val(txtCodigo.Text) & ","
                stSQL &= "`idSefip`=" & Val(txtIdSefip.Text) & ", "
                stSQL &= "`idEsocial`=" & Val(txtIdEsocial.Text) & ", "
                stSQL &= "`descricao`='" & EscaparTexto(txtDescricao.Text) & "' "
            End If
            rsConsulta.Close()
        End If

        ' permitirGravar is False only when the duplicate check found a row; the update path keeps
        ' its initial True.
        If permitirGravar = True Then
            If classMySQL.Executar(stSQL, True, True, 0) = True Then

                'Terminou de gravar, então grava o campo invisível com o codigo da categoria

                If txtCodigoPrincipal.Text.Length <= 0 Then
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                MsgBox("Categoria incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted MySQL literal by doubling each backslash and each single
    ''' quote, so O'Brien\x becomes O''Brien\\x. Nothing becomes an empty string.
    ''' </summary>
    Private Function EscaparTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        'Limpa o form
        Call classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btPesquisaSefip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaSefip.Click
        Call PesquisaSimplesSefip()
    End Sub

    Private Sub btPesquisaEsocial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaEsocial.Click
        Call PesquisaSimplesEsocial()

    End Sub

    ''' <summary>
    ''' Clearing both boxes removes the Sefip link on screen. Salvar then refuses to save until one
    ''' is chosen again, because VerificarCampos requires txtIdSefip.
    ''' </summary>
    Private Sub btLimpaSefip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimpaSefip.Click
        txtIdSefip.Text = ""
        txtSefip.Text = ""
    End Sub

    Private Sub btLimpaEsocial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimpaEsocial.Click
        txtIdEsocial.Text = ""
        txtEsocial.Text = ""

    End Sub

    ''' <summary>
    ''' Same search dialog as PesquisaSimples, pointed at categoriaesocial. The text
    ''' "LocalizarEsocial" must stay in step with that method's name.
    ''' </summary>
    Private Sub PesquisaSimplesEsocial()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarEsocial"
        frm.p3Tabela = "categoriaesocial"
        frm.p5OrdemListagem = "`id`"
        frm.p6Colunas = modVariavelPesq.eSocialPesqP6
        frm.p7ColunasLista = modVariavelPesq.eSocialPesqP7
        frm.p8ColunasFiltro = modVariavelPesq.eSocialPesqP8
        Call frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Same search dialog pointed at categoria_sefip. The text "LocalizarSefip" must match that
    ''' method's name.
    ''' </summary>
    Private Sub PesquisaSimplesSefip()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarSefip"
        frm.p3Tabela = "categoria_sefip"
        frm.p5OrdemListagem = "`id`"
        frm.p6Colunas = modVariavelPesq.sefipCategoriaPesqP6
        frm.p7ColunasLista = modVariavelPesq.sefipCategoriaPesqP7
        frm.p8ColunasFiltro = modVariavelPesq.sefipCategoriaPesqP8
        Call frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Looks up the categoria_sefip row and shows its id padded to five digits along with its
    ''' description. Both boxes are cleared first, so an id with no match leaves them empty, and the
    ''' record cannot be saved until a valid one is chosen.
    ''' </summary>
    Sub LocalizarSefip(ByVal id As Double)
        Dim sSQL As String
        Dim rsConsulta As New ADODB.Recordset

        sSQL = "SELECT * FROM `categoria_sefip` WHERE `id`=" & id

        'Limpa form e variáveis
        txtIdSefip.Text = ""
        txtSefip.Text = ""

        'Executa a consulta
        If Not classMySQL.Consultar(sSQL, rsConsulta, True, True) Then
            Exit Sub
        End If

        If rsConsulta.RecordCount > 0 Then

            txtIdSefip.Text = Format(id, "00000")
            'carrega os dados nas caixas de textos
            txtSefip.Text = rsConsulta.Fields("descricao").Value & ""

        End If

        rsConsulta.Close()
    End Sub

    ''' <summary>
    ''' Same steps as LocalizarSefip, run against categoriaesocial and the eSocial boxes.
    ''' </summary>
    Sub LocalizarEsocial(ByVal id As Double)
        Dim sSQL As String
        Dim rsConsulta As New ADODB.Recordset

        sSQL = "SELECT * FROM `categoriaesocial` WHERE `id`=" & id

        'Limpa form e variáveis
        txtIdEsocial.Text = ""
        txtEsocial.Text = ""

        'Executa a consulta
        If Not classMySQL.Consultar(sSQL, rsConsulta, True, True) Then
            Exit Sub
        End If

        If rsConsulta.RecordCount > 0 Then

            txtIdEsocial.Text = Format(id, "00000")
            'carrega os dados nas caixas de textos
            txtEsocial.Text = rsConsulta.Fields("descricao").Value & ""

        End If

        rsConsulta.Close()
    End Sub

    ''' <summary>
    ''' Enter on an empty box clears the link through btLimpaSefip. On a number it runs the lookup,
    ''' and SuppressKeyPress keeps the Enter from reaching the box as a key press.
    ''' </summary>
    Private Sub txtIdSefip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdSefip.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtIdSefip.Text.Trim = "" Then
                btLimpaSefip.PerformClick()
            ElseIf IsNumeric(txtIdSefip.Text) Then
                e.SuppressKeyPress = True
                Call LocalizarSefip(txtIdSefip.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimplesSefip()
        End If
    End Sub

    Private Sub txtIdSefip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdSefip.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtIdSefip, False)
    End Sub

    Private Sub txtIdEsocial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdEsocial.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtIdEsocial, False)

    End Sub

    ''' <summary>
    ''' Same handling as txtIdSefip_KeyDown, applied to the eSocial box.
    ''' </summary>
    Private Sub txtIdEsocial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdEsocial.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtIdEsocial.Text.Trim = "" Then
                btLimpaEsocial.PerformClick()
            ElseIf IsNumeric(txtIdEsocial.Text) Then
                e.SuppressKeyPress = True
                Call LocalizarEsocial(txtIdEsocial.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimplesEsocial()
        End If

    End Sub

    ''' <summary>
    ''' Checks every required box rather than stopping at the first empty one, and builds a single
    ''' message with one line per empty field for Salvar to show. Only empty text fails; a box
    ''' holding just spaces passes the length test.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim permitirGravar As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            permitirGravar = False
            mensagem = "O campo código é obrigatório." & vbCrLf
        End If

        If txtDescricao.Text.Length <= 0 Then
            mensagem &= "O campo descrição é obrigatório." & vbCrLf
            permitirGravar = False
        End If

        'Sefip
        If txtIdSefip.Text.Length <= 0 Then
            mensagem &= "O campo categoria Sefip é obrigatório." & vbCrLf
            permitirGravar = False
        End If

        'Esocial
        If txtIdEsocial.Text.Length <= 0 Then
            mensagem &= "O campo categoria e-Social é obrigatório." & vbCrLf
            permitirGravar = False
        End If

        Return permitirGravar
    End Function

    Private Sub frmCadastroCategoria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
