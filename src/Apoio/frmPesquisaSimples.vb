Namespace Global.Apoio.UI

    ''' <summary>
    ''' The search window: lists the p7 columns of p3 (filtered by p4 and by the text typed for one p8 column,
    ''' grouped by p10, ordered by p5) under the p6 captions. On a pick it calls the method p2 of the form p1
    ''' with the id in the column captioned "Código" or "Id" (the sector list leads with its department), else the first, then closes.
    ''' </summary>
    Public Class frmPesquisaSimples
        Inherits Form

        Public p0TituloJanelaPesquisa As String = "Pesquisa"
        Public p1FormOrigem As Form
        Public p2MetodoOrigem As String
        Public p3Tabela As String
        Public p4CriterioOpcional As String = ""
        Public p5OrdemListagem As String = ""
        ''' <summary>
        ''' Each row of p6Colunas is {caption, alignment}. Alignment "D" means right, "C" means
        ''' centered, and anything else means left. Row i supplies the caption for list column i and
        ''' also for filter option i.
        ''' </summary>
        Public p6Colunas(,) As String
        Public p7ColunasLista() As String
        Public p8ColunasFiltro() As String
        ''' <summary>
        ''' When this is False, a pick only closes the window and the origin form's method is not
        ''' called.
        ''' </summary>
        Public p9RetornarResultado As Boolean = True
        Public p10GroupBy As String = ""

        Friend WithEvents cboFiltro As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(8, 8), .Width = 180}
        Friend WithEvents txtFiltro As New TextBox With {.Location = New Point(196, 8), .Width = 300}
        Friend WithEvents btPesquisar As New Button With {.Text = "Pesquisar", .Location = New Point(504, 6), .Width = 90}
        Friend WithEvents lvResultado As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False, .HideSelection = False,
                                                            .Location = New Point(8, 38), .Size = New Size(586, 320), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Friend WithEvents btSelecionar As New Button With {.Text = "Selecionar", .Location = New Point(424, 366), .Width = 80, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Friend WithEvents btFechar As New Button With {.Text = "Fechar", .Location = New Point(514, 366), .Width = 80, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

        Public Sub New()
            ClientSize = New Size(602, 398)
            StartPosition = FormStartPosition.CenterParent
            ' KeyPreview sends keys to the form's KeyDown handler first, so Escape closes the
            ' window whichever control has focus.
            KeyPreview = True
            Controls.AddRange(New Control() {cboFiltro, txtFiltro, btPesquisar, lvResultado, btSelecionar, btFechar})
            ' Enter presses btPesquisar through AcceptButton, which reruns the search with the
            ' typed text.
            AcceptButton = btPesquisar
        End Sub

        ''' <summary>
        ''' The caller must set the p fields before Show, because Load reads them to build the
        ''' columns and run the first search. p7ColunasLista and p8ColunasFiltro must not be Nothing
        ''' here.
        ''' </summary>
        Private Sub frmPesquisaSimples_Load(sender As Object, e As EventArgs) Handles Me.Load
            Text = p0TituloJanelaPesquisa
            For i As Integer = 0 To p7ColunasLista.Length - 1
                ' When p6Colunas has fewer rows than the list has columns, each extra column is
                ' captioned with its raw column expression and aligned left.
                Dim titulo As String = If(p6Colunas IsNot Nothing AndAlso i <= p6Colunas.GetUpperBound(0), p6Colunas(i, 0), p7ColunasLista(i))
                Dim alinhamento As String = If(p6Colunas IsNot Nothing AndAlso i <= p6Colunas.GetUpperBound(0), p6Colunas(i, 1), "E")
                ' The first column, normally the code, is 80 wide and every other column is 200.
                lvResultado.Columns.Add(titulo, If(i = 0, 80, 200), If(alinhamento = "D", HorizontalAlignment.Right, If(alinhamento = "C", HorizontalAlignment.Center, HorizontalAlignment.Left)))
            Next
            For i As Integer = 0 To p8ColunasFiltro.Length - 1
                ' Filter option i takes caption row i of p6Colunas, so p8ColunasFiltro is expected
                ' to follow the order of p6's first rows.
                cboFiltro.Items.Add(If(p6Colunas IsNot Nothing AndAlso i <= p6Colunas.GetUpperBound(0), p6Colunas(i, 0), p8ColunasFiltro(i)))
            Next
            ' The second filter option is preselected when there are two or more, otherwise the
            ' first. With no options, SelectedIndex stays -1 and Pesquisar ignores the typed text.
            If cboFiltro.Items.Count > 1 Then cboFiltro.SelectedIndex = 1 Else If cboFiltro.Items.Count > 0 Then cboFiltro.SelectedIndex = 0
            ' The filter box is empty at this point, so the first fill applies only
            ' p4CriterioOpcional.
            Pesquisar()
        End Sub

        ''' <summary>Fills the list from the table, with the typed text as a LIKE filter on the chosen column.</summary>
        Public Sub Pesquisar()
            Dim rs As ADODB.Recordset = Nothing
            Dim filtros As New List(Of String)
            ' The optional criterion is wrapped in parentheses so that an OR inside it stays
            ' grouped when the text filter is joined with AND.
            If p4CriterioOpcional <> "" Then filtros.Add("(" & p4CriterioOpcional & ")")
            ' CAST to CHAR lets LIKE also match numeric columns. The combo's index picks the
            ' column from p8ColunasFiltro.
            If txtFiltro.Text.Trim() <> "" AndAlso cboFiltro.SelectedIndex >= 0 Then filtros.Add("CAST(" & p8ColunasFiltro(cboFiltro.SelectedIndex) & " AS CHAR) LIKE @p0")
            ' Example: p7 {"id","nome"}, p3 "autonomo", text "ana" on "nome" and p5 "`id`" give
            ' SELECT id, nome FROM autonomo WHERE CAST(nome AS CHAR) LIKE @p0 ORDER BY `id`, with
            ' @p0 = "%ana%".
            Dim sql As String = "SELECT " & String.Join(", ", p7ColunasLista) & " FROM " & p3Tabela
            If filtros.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filtros)
            If p10GroupBy <> "" Then sql &= " GROUP BY " & p10GroupBy
            If p5OrdemListagem <> "" Then sql &= " ORDER BY " & p5OrdemListagem
            ' The list is cleared before the query, so a failed query leaves it empty.
            lvResultado.Items.Clear()
            ' The pattern is passed even when no LIKE clause uses it. Empty text gives "%%".
            If Not Modulos.classMySQL.ConsultarParametros(sql, rs, "%" & txtFiltro.Text.Trim() & "%") Then Exit Sub
            For Each linha As DataRow In rs.Table.Rows
                ' The first field becomes the item text and the others become subitems. ToString
                ' turns DBNull into "".
                Dim item As New ListViewItem(linha(0).ToString())
                For i As Integer = 1 To rs.Table.Columns.Count - 1
                    item.SubItems.Add(linha(i).ToString())
                Next
                lvResultado.Items.Add(item)
            Next
        End Sub

        ''' <summary>Hands the picked row's id to the origin form's method and closes.</summary>
        Public Sub Selecionar()
            If lvResultado.SelectedItems.Count = 0 Then Exit Sub
            ' FirstOrDefault returns 0 when no column is captioned "Código" or "Id", so the first
            ' column is used. For example, captions {"Departamento","Código","Setor"} give 1.
            Dim chave As Integer = Enumerable.Range(0, lvResultado.Columns.Count).FirstOrDefault(Function(i) lvResultado.Columns(i).Text = "Código" OrElse lvResultado.Columns(i).Text = "Id")
            Dim id As String = lvResultado.SelectedItems(0).SubItems(chave).Text
            ' The window closes before the callback runs. The id text then goes through CDbl, so
            ' the key column has to hold a number.
            Close()
            ' CallByName finds the method by name at run time. p2MetodoOrigem must therefore name
            ' a public method of p1FormOrigem that takes one Double, such as Localizar(id As
            ' Double).
            If p9RetornarResultado Then CallByName(p1FormOrigem, p2MetodoOrigem, CallType.Method, CDbl(id))
        End Sub

        Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
            Pesquisar()
        End Sub

        ''' <summary>
        ''' A double click in the list picks the row just as the Selecionar button does.
        ''' </summary>
        Private Sub btSelecionar_Click(sender As Object, e As EventArgs) Handles btSelecionar.Click, lvResultado.DoubleClick
            Selecionar()
        End Sub

        Private Sub lvResultado_KeyDown(sender As Object, e As KeyEventArgs) Handles lvResultado.KeyDown
            If e.KeyCode = Keys.Enter Then Selecionar()
        End Sub

        Private Sub frmPesquisaSimples_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Escape Then Close()
        End Sub

        Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
            Close()
        End Sub

    End Class

End Namespace
