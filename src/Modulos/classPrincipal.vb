Imports System.Globalization
Imports System.Text

Namespace Global.Modulos

    ''' <summary>The user the program runs for; its values come from Global.folha.NET.My.Settings.</summary>
    Public Class UsuarioSistema
        Public id As Integer
        Public nome As String
        Public login As String
    End Class

    ''' <summary>Shared state and helpers of the program: the database name, the user, form and text helpers.</summary>
    Public Module classPrincipal

        ''' <summary>The program's database, used by the SQL as a prefix: mySqlDataBase & ".`tabela`".</summary>
        Public mySqlDataBase As String = Global.folha.NET.My.Settings.BancoDados
        Public strBD_Contab As String = Global.folha.NET.My.Settings.BancoDados
        Public strBD_Fornecedor As String = Global.folha.NET.My.Settings.BancoDados
        Public strBD_PlanoContas As String = Global.folha.NET.My.Settings.BancoDados
        Public strBD_Veiculos As String = Global.folha.NET.My.Settings.BancoVeiculos
        Public blnPlanoUnico As Boolean = True
        Public intIdEmpresa As Integer = 1

        Public usuario As New UsuarioSistema With {.id = Global.folha.NET.My.Settings.UsuarioId, .nome = Global.folha.NET.My.Settings.UsuarioNome, .login = Global.folha.NET.My.Settings.UsuarioLogin}

        ''' <summary>Clears every input of the form: texts, combo selections, check boxes and lists.</summary>
        Public Sub LimparForm(ByVal frm As Control)
            For Each c As Control In frm.Controls
                If TypeOf c Is TextBoxBase Then
                    c.Text = ""
                ElseIf TypeOf c Is ComboBox Then
                    CType(c, ComboBox).SelectedIndex = -1
                    If CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then c.Text = ""
                ElseIf TypeOf c Is CheckBox Then
                    CType(c, CheckBox).Checked = False
                ElseIf TypeOf c Is ListView Then
                    CType(c, ListView).Items.Clear()
                End If
                If c.HasChildren Then LimparForm(c)
            Next
        End Sub

        ''' <summary>KeyPress filter: lets through digits and control keys (and a leading minus when negativo).</summary>
        Public Sub SomenteInteger(ByRef KeyChar As Char, ByVal campo As Control, Optional ByVal negativo As Boolean = False)
            If Char.IsDigit(KeyChar) OrElse Char.IsControl(KeyChar) Then Exit Sub
            If negativo AndAlso KeyChar = "-"c AndAlso Not campo.Text.Contains("-") Then Exit Sub
            KeyChar = ChrW(0)
        End Sub

        ''' <summary>KeyPress filter for amounts: digits, control keys and one decimal comma.</summary>
        Public Sub SomenteDouble(ByRef KeyChar As Char, ByVal campo As Control, Optional ByVal negativo As Boolean = False)
            If KeyChar = ","c AndAlso Not campo.Text.Contains(",") Then Exit Sub
            SomenteInteger(KeyChar, campo, negativo)
        End Sub

        ''' <summary>A setting of the configuracao table; padrao when the key has no row.</summary>
        Public Function GetConfig(ByVal chave As String, Optional ByVal origem As Object = Nothing, Optional ByVal padrao As String = "", Optional ByVal empresa As String = "") As String
            Dim rs As ADODB.Recordset = Nothing
            If classMySQL.ConsultarParametros("SELECT valor FROM configuracao WHERE chave = @p0", rs, chave) AndAlso Not rs.EOF Then
                Return rs.Fields("valor").Value & ""
            End If
            Return padrao
        End Function

        ''' <summary>The header the reports show: the company's row with the report's title and subtitle.</summary>
        Public Function GetCabecalhoRelatorio(ByVal titulo As String, ByVal subtitulo As String, ByVal complemento As String) As Object
            Dim rs As ADODB.Recordset = Nothing
            Dim tabela As New DataTable("cabecalho")
            If classMySQL.Consultar("SELECT * FROM empresa ORDER BY id LIMIT 1", rs) Then tabela = rs.Table
            If tabela.Rows.Count = 0 Then tabela.Rows.Add(tabela.NewRow())
            tabela.Columns.Add("titulo").DefaultValue = titulo
            tabela.Columns.Add("subtitulo").DefaultValue = subtitulo
            tabela.Columns.Add("complemento").DefaultValue = complemento
            For Each linha As DataRow In tabela.Rows
                linha("titulo") = titulo : linha("subtitulo") = subtitulo : linha("complemento") = complemento
            Next
            Return tabela
        End Function

        Public Function Retira_Acentuacao(ByVal texto As String) As String
            Dim sb As New StringBuilder
            For Each ch As Char In (texto & "").Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(ch) <> UnicodeCategory.NonSpacingMark Then sb.Append(ch)
            Next
            Return sb.ToString().Normalize(NormalizationForm.FormC)
        End Function

        ''' <summary>Keeps only the letters and digits of a formatted value: "123.456.789-09" gives "12345678909".</summary>
        Public Function DesFormatar(ByVal texto As Object) As String
            Dim sb As New StringBuilder
            For Each ch As Char In CStr(texto & "")
                If Char.IsLetterOrDigit(ch) Then sb.Append(ch)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Names the required controls left empty, or "" when all are filled.</summary>
        Public Function TestarCampos(ByVal controles() As Control) As String
            Dim vazios As New List(Of String)
            For Each c As Control In controles
                Dim vazio As Boolean = Trim(c.Text) = ""
                If TypeOf c Is MaskedTextBox Then vazio = vazio OrElse Not CType(c, MaskedTextBox).MaskCompleted
                If vazio Then vazios.Add(If(c.Tag IsNot Nothing, c.Tag.ToString(), c.Name))
            Next
            If vazios.Count = 0 Then Return ""
            Return "Preencha o(s) campo(s) obrigatório(s): " & String.Join(", ", vazios)
        End Function

        ''' <summary>Fills a combo with a table's id (SelectedValue) and description (the text shown).</summary>
        Public Sub CarregaTabelaComboBox(ByVal cmb As ComboBox, ByVal tabela As String, ByVal campoId As String, ByVal campoDescricao As String, ByVal filtro As String, ByVal ordem As String, ByVal direcao As String, Optional ByVal origem As Object = Nothing, Optional ByVal semSelecao As Boolean = True)
            Dim rs As ADODB.Recordset = Nothing
            Dim sql As String = "SELECT " & campoId & " AS id, " & campoDescricao & " AS descricao FROM " & mySqlDataBase & "." & tabela
            If filtro <> "" Then sql &= " WHERE " & filtro
            If ordem <> "" Then sql &= " ORDER BY " & ordem & " " & direcao
            If Not classMySQL.Consultar(sql, rs) Then Exit Sub
            cmb.DataSource = rs.Table
            cmb.DisplayMember = "descricao"
            cmb.ValueMember = "id"
            If semSelecao Then cmb.SelectedIndex = -1
        End Sub

        ''' <summary>An amount in words, in reais and centavos: 1234.5 gives "mil, duzentos e trinta e quatro reais e cinquenta centavos".</summary>
        Public Function NumeroToExtenso(ByVal valor As Decimal) As String
            Dim inteiro As Long = CLng(Math.Truncate(valor))
            Dim centavos As Integer = CInt(Math.Round((valor - inteiro) * 100))
            Dim partes As New List(Of String)
            If inteiro > 0 Then partes.Add(Extenso(inteiro) & If(inteiro = 1, " real", If(inteiro Mod 1000000 = 0, " de reais", " reais")))
            If centavos > 0 Then partes.Add(Extenso(centavos) & If(centavos = 1, " centavo", " centavos"))
            If partes.Count = 0 Then Return "zero real"
            Return String.Join(" e ", partes)
        End Function

        Private ReadOnly unidades() As String = {"", "um", "dois", "três", "quatro", "cinco", "seis", "sete", "oito", "nove", "dez", "onze", "doze", "treze", "quatorze", "quinze", "dezesseis", "dezessete", "dezoito", "dezenove"}
        Private ReadOnly dezenas() As String = {"", "", "vinte", "trinta", "quarenta", "cinquenta", "sessenta", "setenta", "oitenta", "noventa"}
        Private ReadOnly centenas() As String = {"", "cento", "duzentos", "trezentos", "quatrocentos", "quinhentos", "seiscentos", "setecentos", "oitocentos", "novecentos"}

        Private Function Extenso(ByVal n As Long) As String
            Dim grupos() As String = {"", "mil", "milhão", "bilhão"}
            Dim plurais() As String = {"", "mil", "milhões", "bilhões"}
            Dim texto As String = ""
            Dim i As Integer = 0
            Dim anterior As Integer = 0
            While n > 0
                Dim g As Integer = CInt(n Mod 1000)
                If g > 0 Then
                    Dim t As String = If(i = 1 AndAlso g = 1, "", Centena(g))
                    If i > 0 Then t = Trim(t & " " & If(g = 1, grupos(i), plurais(i)))
                    ' "mil e quinhentos", but "mil, duzentos e trinta"
                    If texto <> "" Then t &= If(anterior < 100 OrElse anterior Mod 100 = 0, " e ", ", ")
                    texto = t & texto
                    anterior = g
                End If
                n \= 1000 : i += 1
            End While
            Return texto
        End Function

        Private Function Centena(ByVal n As Integer) As String
            If n = 100 Then Return "cem"
            Dim partes As New List(Of String)
            If n >= 100 Then partes.Add(centenas(n \ 100))
            n = n Mod 100
            If n >= 20 Then
                partes.Add(dezenas(n \ 10))
                If n Mod 10 > 0 Then partes.Add(unidades(n Mod 10))
            ElseIf n > 0 Then
                partes.Add(unidades(n))
            End If
            Return String.Join(" e ", partes)
        End Function

    End Module

End Namespace
