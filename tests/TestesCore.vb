''' <summary>
''' Exercises the program's shared helpers against a real database and real WinForms controls.
''' classMySQL.Consultar and Executar are checked for the rows, NULLs and affected counts they
''' return, and for the False they give on a bad statement. Other tests cover LimparForm on nested
''' controls, the keystroke filters, the search form that calls back into its caller by method name,
''' GetConfig, the tracking row and amounts in words. Tests that use a table first empty it with
''' Limpar and then seed it with Exec, so they do not depend on rows left by other tests.
''' </summary>
Public Class TestesCore

    <Fact>
    Public Sub ConsultarDevolveLinhasNulosEFim()
        Limpar("rastreamento")
        ' Row 1 has a NULL descricao so the test can check that a NULL comes back as DBNull rather
        ' than as an empty string.
        Exec("INSERT INTO rastreamento (id, modulo, descricao) VALUES (1, 'A', NULL), (2, 'B', 'x')")
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(classMySQL.Consultar("SELECT id, modulo, descricao FROM rastreamento ORDER BY id", rs, True, True))
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal("A", rs.Fields("modulo").Value)
        Assert.True(IsDBNull(rs.Fields("descricao").Value))
        ' The second MoveNext goes past the last of the two rows, so EOF must be True.
        rs.MoveNext()
        Assert.Equal("x", rs.Fields.Item("descricao").Value)
        rs.MoveNext()
        Assert.True(rs.EOF)
        rs.Close()
        ' A query on a missing table must return False instead of throwing, even with the
        ' recordset variable reused after Close.
        Assert.False(classMySQL.Consultar("SELECT * FROM tabela_que_nao_existe", rs))
    End Sub

    <Fact>
    Public Sub RecordsetLidoSemValueEntraEmContas()
        Dim rs As ADODB.Recordset = Nothing
        ' Fields are then read through the ! syntax without .Value, so arithmetic, comparison,
        ' assignment and concatenation all depend on the field's default member.
        classMySQL.Consultar("SELECT 2.5 AS valor, 'P' AS tipo, NULL AS nada, DATE('2025-03-01') AS dia", rs)
        Assert.Equal(5.0, CDbl(rs!valor * 2))
        Assert.True(rs!tipo = "P")
        Dim quantidade As Double = rs!valor
        Assert.Equal(2.5, quantidade)
        Assert.Equal("P", rs("tipo").Value)
        ' Concatenation turns 2.5 into "2,5", so this assertion expects a culture whose decimal
        ' separator is the comma.
        Assert.Equal("x2,5", "x" & rs!valor)
        Assert.True(IsDBNull(rs("nada").Value))
        ' Example: DATE('2025-03-01') formatted as dd/MM/yyyy gives "01/03/2025".
        Assert.Equal("01/03/2025", Format(rs!dia, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub TransacaoDesfeitaPorRollbackEntreChamadas()
        Limpar("rastreamento")
        Dim linhas As Integer
        Exec("START TRANSACTION;")
        ' linhas receives the affected-row count, which is 2 for the two VALUES tuples. A count of
        ' 0 after the ROLLBACK only holds if this insert ran inside the transaction that Exec
        ' opened.
        Assert.True(classMySQL.Executar("INSERT INTO rastreamento (modulo) VALUES ('T'), ('T')", True, True, linhas))
        Assert.Equal(2, linhas)
        Exec("ROLLBACK;")
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rastreamento")))
        Assert.False(classMySQL.Executar("INSERT INTO tabela_que_nao_existe VALUES (1)"))
    End Sub

    <Fact>
    Public Sub LimparFormApagaCamposListasECaixas()
        Using f As New Form
            Dim grupo As New GroupBox
            Dim txt As New TextBox With {.Text = "abc"}
            Dim cmb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            cmb.Items.Add("um") : cmb.SelectedIndex = 0
            Dim lv As New ListView
            lv.Items.Add("linha")
            Dim chk As New CheckBox With {.Checked = True}
            ' The controls sit inside a GroupBox rather than directly on the form, so LimparForm
            ' must descend into child containers.
            grupo.Controls.AddRange(New Control() {txt, cmb, lv, chk})
            f.Controls.Add(grupo)
            classPrincipal.LimparForm(f)
            Assert.Equal("", txt.Text)
            ' The combo is cleared by deselecting it, and its single item is kept.
            Assert.Equal(-1, cmb.SelectedIndex)
            Assert.Equal(1, cmb.Items.Count)
            Assert.Empty(lv.Items)
            Assert.False(chk.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub FiltrosDeTeclaAceitamSoNumeros()
        Dim txt As New TextBox
        Dim tecla As New KeyPressEventArgs("a"c)
        ' KeyChar is a property. When it is passed to a ByRef parameter, VB copies the value back
        ' after the call, which is how a rejected key becomes ChrW(0).
        classPrincipal.SomenteInteger(tecla.KeyChar, txt, False)
        Assert.Equal(ChrW(0), tecla.KeyChar)
        tecla = New KeyPressEventArgs("7"c)
        classPrincipal.SomenteInteger(tecla.KeyChar, txt, False)
        Assert.Equal("7"c, tecla.KeyChar)
        tecla = New KeyPressEventArgs(","c)
        classPrincipal.SomenteInteger(tecla.KeyChar, txt, False)
        Assert.Equal(ChrW(0), tecla.KeyChar)
        tecla = New KeyPressEventArgs(","c)
        ' In the double filter a comma is accepted while the box has no comma yet. Once the text
        ' is "1,5", a second comma is refused.
        classPrincipal.SomenteDouble(tecla.KeyChar, txt, False)
        Assert.Equal(","c, tecla.KeyChar)
        txt.Text = "1,5"
        tecla = New KeyPressEventArgs(","c)
        classPrincipal.SomenteDouble(tecla.KeyChar, txt, False)
        Assert.Equal(ChrW(0), tecla.KeyChar)
    End Sub

    ''' <summary>
    ''' Acts as the calling form. The search form is given the method name "Localizar" and calls it
    ''' with the chosen id, which ends up in Recebido.
    ''' </summary>
    Public Class FormOrigem
        Inherits Form
        Public Recebido As Double

        Public Sub Localizar(ByVal id As Double)
            Recebido = id
        End Sub
    End Class

    <Fact>
    Public Sub PesquisaSimplesDevolveOIdEscolhido()
        Limpar("rastreamento")
        Exec("INSERT INTO rastreamento (id, modulo, descricao) VALUES (7, 'A', 'primeiro'), (9, 'B', 'segundo')")
        Using origem As New FormOrigem
            Dim frm As New Apoio.UI.frmPesquisaSimples
            frm.p1FormOrigem = origem
            frm.p2MetodoOrigem = "Localizar"
            frm.p3Tabela = "rastreamento"
            frm.p5OrdemListagem = "`id`"
            frm.p6Colunas = {{"Código", "D"}, {"Descrição", "E"}}
            frm.p7ColunasLista = {"id", "descricao"}
            frm.p8ColunasFiltro = {"id", "descricao"}
            origem.Show()
            frm.Show(origem)
            ' Filtering on "seg" matches only the descricao 'segundo', so one row (id 9) is listed
            ' and then selected.
            frm.txtFiltro.Text = "seg"
            frm.btPesquisar.PerformClick()
            Assert.Equal(1, frm.lvResultado.Items.Count)
            frm.lvResultado.Items(0).Selected = True
            frm.btSelecionar.PerformClick()
            Assert.Equal(9.0, origem.Recebido)
        End Using
    End Sub

    <Fact>
    Public Sub GetConfigLeATabelaOuDevolveOPadrao()
        ' Rows with keys starting with 'teste.' are deleted first, so the insert does not collide
        ' with a row left by an earlier run.
        Exec("DELETE FROM configuracao WHERE chave LIKE 'teste.%'", "INSERT INTO configuracao VALUES ('teste.chave', 'S')")
        Assert.Equal("S", classPrincipal.GetConfig("teste.chave", Nothing, "", ""))
        ' For a key that has no row, the third argument ("N") comes back as the value.
        Assert.Equal("N", classPrincipal.GetConfig("teste.ausente", Nothing, "N", ""))
    End Sub

    <Fact>
    Public Sub GravaRastreamentoFolhaGravaALinha()
        Limpar("rastreamento")
        modLocal.GravaRastreamentoFolha("Calculo Folha", "202503", "03/2025")
        Dim rs As ADODB.Recordset = Nothing
        classMySQL.Consultar("SELECT * FROM rastreamento", rs)
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal("FOLHA", rs.Fields("modulo").Value)
        Assert.Equal("202503", rs.Fields("ano_mes").Value)
        Assert.Equal("admin", rs.Fields("usuario").Value)
    End Sub

    <Fact>
    Public Sub NumeroPorExtensoEmReais()
        ' Examples: 1234.5 reads as mil, duzentos e trinta e quatro reais e cinquenta centavos,
        ' and 100.01 uses the singular "centavo".
        Assert.Equal("mil, duzentos e trinta e quatro reais e cinquenta centavos", classPrincipal.NumeroToExtenso(1234.5D))
        Assert.Equal("dois mil e quinhentos reais", classPrincipal.NumeroToExtenso(2500D))
        Assert.Equal("cem reais e um centavo", classPrincipal.NumeroToExtenso(100.01D))
    End Sub

End Class
