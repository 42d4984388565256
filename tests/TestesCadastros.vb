Imports System.IO
Imports ClosedXML.Excel

''' <summary>The registration screens: each one created as the program creates it and driven through its buttons.</summary>
Public Class TestesCadastros

    ''' <summary>
    ''' Answers the program's open-file dialog while a test runs: the test puts the file in the dialog's FileName
    ''' beforehand, and a timer types it into the dialog Mono draws as a form of its own and presses its Open button
    ''' (given Nothing, its Cancel button).
    ''' </summary>
    Private Class ArquivoEscolhido
        Implements IDisposable

        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread. Its ticks run while the modal file dialog
        ''' pumps messages, so the handler can reach the dialog that the clicked button is still
        ''' waiting on.
        ''' </summary>
        Private WithEvents relogio As New Timer With {.Interval = 50}
        ''' <summary>
        ''' Nothing means the dialog is to be cancelled; any other value is the path typed into it.
        ''' </summary>
        Private ReadOnly arquivo As String

        ''' <summary>
        ''' FileName is set before the dialog opens, so the program sees the chosen file even if it
        ''' reads FileName without the dialog's own text box. Given Nothing, FileName keeps whatever
        ''' an earlier use left in it. The timer starts at once, so a dialog the test opens next is
        ''' answered.
        ''' </summary>
        Public Sub New(ByVal dialogo As FileDialog, ByVal arquivo As String)
            If arquivo IsNot Nothing Then dialogo.FileName = arquivo
            Me.arquivo = arquivo
            relogio.Start()
        End Sub

        ''' <summary>
        ''' Each tick checks every open form, so one ArquivoEscolhido also answers a second dialog
        ''' opened before it is disposed. That is why the tests wrap only the click that opens the
        ''' dialog in a Using block.
        ''' </summary>
        Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
            Const campos As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Only Mono's own dialog form has this full type name; the program's forms and the
                ' message boxes are skipped.
                If f.GetType().FullName <> "System.Windows.Forms.CommonDialog+DialogForm" Then Continue For
                ' The private owner field links the drawn form back to the FileDialog object the
                ' program called ShowDialog on. The later calls work on that object through
                ' private members of Mono's FileDialog. If a member is absent, GetField or
                ' GetMethod gives Nothing and the tick throws.
                Dim dialogo = CType(f.GetType().GetField("owner", campos).GetValue(f), FileDialog)
                If arquivo Is Nothing Then
                    ' Pressing Cancel through the dialog's own handler makes ShowDialog return
                    ' Cancel, the same as a user would.
                    GetType(FileDialog).GetMethod("OnClickCancelButton", campos).Invoke(dialogo, {Nothing, EventArgs.Empty})
                    Continue For
                End If
                ' The path is typed into the file-name box first, because the Open handler reads
                ' the box's text rather than FileName.
                CType(GetType(FileDialog).GetField("fileNameComboBox", campos).GetValue(dialogo), ComboBox).Text = arquivo
                GetType(FileDialog).GetMethod("OnClickOpenSaveButton", campos).Invoke(dialogo, {Nothing, EventArgs.Empty})
            Next
        End Sub

        ''' <summary>
        ''' Stopping the timer is what keeps a later dialog in the same test from being answered
        ''' with this file. The tests dispose the object right after the click.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            relogio.Stop()
        End Sub

    End Class

    ''' <summary>
    ''' A fresh GUID in the name, in the 32-hex-digit N format, keeps parallel or repeated runs from
    ''' sharing a file. UTF-8 without a byte-order mark makes the first line start with its own
    ''' characters, so a header or a code in column one is read as typed.
    ''' </summary>
    Private Shared Function ArquivoTexto(ByVal ParamArray linhas() As String) As String
        Dim caminho As String = Path.Combine(Path.GetTempPath(), "folha_cadastros_" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllLines(caminho, linhas, New Text.UTF8Encoding(False))
        Return caminho
    End Function

    ''' <summary>In the search window the form has just opened: filters on its default column, picks the first row.</summary>
    Private Shared Sub Escolher(ByVal filtro As String)
        ' Last() takes the search window opened most recently, which is the one the preceding
        ' button click just opened.
        Dim p = Application.OpenForms.OfType(Of Apoio.UI.frmPesquisaSimples)().Last()
        p.txtFiltro.Text = filtro
        p.btPesquisar.PerformClick()
        ' The filter must find at least one row; otherwise Items(0) throws and the test fails here
        ' rather than at a later assertion.
        p.lvResultado.Items(0).Selected = True
        p.btSelecionar.PerformClick()
    End Sub

    ''' <summary>
    ''' Find searches nested containers too, so fields inside panels or tabs are found. If no
    ''' control has the name, indexing the empty result throws.
    ''' </summary>
    Private Shared Function Campo(ByVal frm As Form, ByVal nome As String) As Control
        Return frm.Controls.Find(nome, True)(0)
    End Function

    Private Shared Sub Clicar(ByVal frm As Form, ByVal botao As String)
        ' Every form in the generic tests keeps its Salvar, Novo, Pesquisar, Excluir and Importar
        ' buttons as named items of a tool strip called tsMenuPrincipal. That shared naming lets
        ' one test drive forms of different classes.
        CType(Campo(frm, "tsMenuPrincipal"), ToolStrip).Items(botao).PerformClick()
    End Sub

    ''' <summary>Raises an event the form handles that has no PerformClick (a list's click, a grid's double click).</summary>
    Private Shared Sub Disparar(ByVal frm As Form, ByVal manipulador As String)
        ' The handler is found by name among non-public instance methods and gets the form itself
        ' as sender. A handler that reads sender would see the form, not the list or grid.
        frm.GetType().GetMethod(manipulador, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The default filter 1=1 counts the whole table. CLng turns the COUNT(*) result into a Long,
    ''' so assertions compare it with Long literals such as 0L.
    ''' </summary>
    Private Shared Function Linhas(ByVal tabela As String, Optional ByVal filtro As String = "1=1") As Long
        Return CLng(Valor("SELECT COUNT(*) FROM " & tabela & " WHERE " & filtro))
    End Function

    ''' <summary>
    ''' Each row names a form class in the folha.NET namespace and the table it saves to.
    ''' FrmCadastroMotivo and FrmMotivoAfastamento both write motivo_afastamento, and each run
    ''' empties it first.
    ''' </summary>
    <Theory>
    <InlineData("FrmCadastroBanco", "banco")>
    <InlineData("FrmCadastroCentroCusto", "centrocusto")>
    <InlineData("FrmCadastroEnsino", "entidadeeducativa")>
    <InlineData("FrmCadastroMotivo", "motivo_afastamento")>
    <InlineData("FrmCadastroMotivoReajuste", "motivo_reajuste")>
    <InlineData("FrmCadastroOcorrenciaPonto", "ocorrenciaPonto")>
    <InlineData("FrmCadastroRelogio", "relogio_cadastro")>
    <InlineData("FrmCadastroUnidadeNegocio", "unidade_negocio")>
    <InlineData("FrmMotivoAfastamento", "motivo_afastamento")>
    <InlineData("frmCadastroContrato", "contrato")>
    <InlineData("frmCadastroDepto", "departamento")>
    <InlineData("FrmCadastroHistorico", "historico_conta")>
    <InlineData("frmCadastroRaca", "raca")>
    <InlineData("frmCadastroSecao", "secao")>
    <InlineData("frmDeficiencia", "deficiencia")>
    Public Sub CadastroIncluiAlteraPesquisaEExclui(ByVal classe As String, ByVal tabela As String)
        ' Emptying the table first makes id 7 free and the row counts below exact.
        Limpar(tabela)
        ' The form is built from its name in the program's assembly, which is found through
        ' FrmCadastroBanco. A misspelt class gives Nothing from GetType and CreateInstance throws.
        ' Dialogos answers Yes to every message box, so any confirmation asked on save or delete
        ' is accepted.
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            Campo(frm, "txtCodigo").Text = "7"
            ' Saving with a code but no description is expected to write nothing; the test checks
            ' only the row count, not the message.
            Clicar(frm, "btSalvar")
            Assert.Equal(0L, Linhas(tabela))

            Campo(frm, "txtDescricao").Text = "Primeiro"
            ' The first save with a description inserts id 7 and the second save updates that same
            ' row instead of adding one.
            Clicar(frm, "btSalvar")
            Assert.Equal("Primeiro", Valor("SELECT descricao FROM " & tabela & " WHERE id = 7"))
            Campo(frm, "txtDescricao").Text = "Alterado"
            Clicar(frm, "btSalvar")
            Assert.Equal("Alterado", Valor("SELECT descricao FROM " & tabela & " WHERE id = 7"))

            Clicar(frm, "btNovo")
            Campo(frm, "txtCodigo").Text = "7"
            Campo(frm, "txtDescricao").Text = "Outro"
            Clicar(frm, "btSalvar")
            ' After Novo, typing the existing code 7 must be refused with the duplicate message,
            ' leaving the single row untouched.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Código já existe na base de dados."))
            Assert.Equal(1L, Linhas(tabela))

            Clicar(frm, "btNovo")
            Clicar(frm, "btPesquisar")
            Escolher("Alter")
            Assert.Equal("Alterado", Campo(frm, "txtDescricao").Text)
            ' CInt is used because the form may show the code with leading zeros. The value only
            ' has to be 7.
            Assert.Equal(7, CInt(Campo(frm, "txtCodigoPrincipal").Text))

            Clicar(frm, "btExcluir")
            Assert.Equal(0L, Linhas(tabela))
            ' After the delete, the principal code box must be empty, so the form no longer points
            ' at the removed row.
            Assert.Equal("", Campo(frm, "txtCodigoPrincipal").Text)
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives a form, its table, two file lines in that form's layout, and the description
    ''' that must end up under id 2. The first four characters carry the code, so the line beginning
    ''' 0002 becomes id 2.
    ''' </summary>
    <Theory>
    <InlineData("FrmCadastroMotivo", "motivo_afastamento", "0001000000Doença", "0002000031Acidente de trabalho", "Acidente de trabalho")>
    <InlineData("frmCadastroCBO", "cbo", "0001252105Administrador", "0002252210Contador", "Contador")>
    <InlineData("frmCadastroCategoria", "categoria", "0001   Empregado", "0002   Avulso", "Avulso")>
    <InlineData("frmCadastroRaca", "raca", "0001   Branca", "0002   Preta", "Preta")>
    <InlineData("frmDeficiencia", "deficiencia", "0001   Física", "0002   Auditiva", "Auditiva")>
    <InlineData("frmCadastroDepto", "departamento", "0001 - Vendas", "0002 - Compras", "Compras")>
    <InlineData("frmCadastroSecao", "secao", "0001   Corte", "0002   Costura", "Costura")>
    Public Sub ImportacaoDeTextoSubstituiATabela(ByVal classe As String, ByVal tabela As String, ByVal linha1 As String, ByVal linha2 As String, ByVal descricao As String)
        Limpar(tabela)
        ' The row with id 99 is not in the file. Its absence afterwards shows that the import
        ' replaces the table instead of adding to it.
        Exec("INSERT INTO " & tabela & " (id, descricao) VALUES (99, 'antiga')")
        Dim txt As String = ArquivoTexto(linha1, linha2)
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            ' The designer's Friend WithEvents field ofd is compiled by VB into a property. It is
            ' read as a non-public property to reach the form's OpenFileDialog without knowing the
            ' form's type.
            Using New ArquivoEscolhido(CType(frm.GetType().GetProperty("ofd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), FileDialog), txt)
                Clicar(frm, "btImportar")
            End Using
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Importação realizada com sucesso."))
            Assert.Equal(2L, Linhas(tabela))
            Assert.Equal(0L, Linhas(tabela, "id = 99"))
            ' frm is typed as Form, so Localizar is reached by late binding. The Double 2.0 is
            ' converted by late binding to the type of Localizar's parameter.
            CallByName(frm, "Localizar", CallType.Method, 2.0)
            Assert.Equal(descricao, Campo(frm, "txtDescricao").Text)
        End Using
    End Sub

    <Theory>
    <InlineData("frmCadastroCBO", "cbo", "0002252210Contador")>
    <InlineData("frmCadastroCategoria", "categoria", "0002   Avulso")>
    <InlineData("frmCadastroRaca", "raca", "0002   Preta")>
    <InlineData("frmDeficiencia", "deficiencia", "0002   Auditiva")>
    <InlineData("frmCadastroDepto", "departamento", "0002 - Compras")>
    <InlineData("frmCadastroSecao", "secao", "0002   Costura")>
    <InlineData("FrmCadastroMotivo", "motivo_afastamento", "0002000031Acidente de trabalho")>
    Public Sub ImportacaoPulaCabecalhoELinhaEmBrancoENaoReimportaAoCancelar(ByVal classe As String, ByVal tabela As String, ByVal linha As String)
        Limpar(tabela)
        ' The file has a header line, one data line and an empty last line. Only the data line may
        ' become a row.
        Dim txt As String = ArquivoTexto("Código Descrição", linha, "")
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            Dim ofd = CType(frm.GetType().GetProperty("ofd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), FileDialog)
            Using New ArquivoEscolhido(ofd, txt)
                Clicar(frm, "btImportar")
            End Using
            ' Only the data line was imported, as id 2. The test counts just that id here, and the
            ' total is checked after the second import.
            Assert.Equal(1L, Linhas(tabela, "id = 2"))
            ' This row is added between imports. It survives only if cancelling the dialog leaves
            ' the table alone, which the count of 2 below checks.
            Exec("INSERT INTO " & tabela & " (id, descricao) VALUES (99, 'nova')")
            Using New ArquivoEscolhido(ofd, Nothing)
                Clicar(frm, "btImportar")
            End Using
            Assert.Equal(2L, Linhas(tabela))
            ' Assert.Single with a predicate requires exactly one success message over both
            ' clicks, so the cancelled import must not report success.
            Assert.Single(d.Mensagens, Function(m) m.Contains("Importação realizada com sucesso."))
        End Using
    End Sub

    <Theory>
    <InlineData("FrmCadastroBanco")>
    <InlineData("FrmCadastroCentroCusto")>
    <InlineData("FrmCadastroEnsino")>
    <InlineData("FrmCadastroMotivo")>
    <InlineData("FrmCadastroMotivoReajuste")>
    <InlineData("FrmCadastroOcorrenciaPonto")>
    <InlineData("FrmCadastroPlanoSaude")>
    <InlineData("FrmCadastroRubrica")>
    <InlineData("FrmCadastroTransporte")>
    <InlineData("FrmCadastroUnidadeNegocio")>
    Public Sub EnterNumCodigoColadoQueNaoENumeroNaoProcura(ByVal classe As String)
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            ' The text looks like a pasted list entry rather than a number. The test needs no
            ' emptied table, because such a code must not lead to any search.
            Campo(frm, "txtCodigo").Text = "001 - Geral"
            ' txtCodigo_KeyDown is invoked directly with Enter, because a KeyDown can't be raised
            ' with PerformClick. An exception in the handler would come back wrapped by Invoke and
            ' fail the test.
            frm.GetType().GetMethod("txtCodigo_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Campo(frm, "txtCodigo"), New KeyEventArgs(Keys.Enter)})
            ' An empty principal code shows that no record was loaded.
            Assert.Equal("", Campo(frm, "txtCodigoPrincipal").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExclusaoRecusadaEnquantoOutraTabelaUsaOCodigo()
        Limpar("motivo_reajuste", "reajuste_det", "tipo_autonomo", "terceiro", "relogio_cadastro", "relogioConfiguracao")
        ' Each parent row has a dependent row pointing at it: reajuste_det at motivo 4, terceiro
        ' at tipo 2, and relogioConfiguracao at model 3. Every delete below is therefore expected
        ' to be refused.
        Exec("INSERT INTO motivo_reajuste (id, descricao) VALUES (4, 'Dissídio')", "INSERT INTO reajuste_det (id_motivo) VALUES (4)",
             "INSERT INTO tipo_autonomo (id, descricao, nome_rubrica) VALUES (2, 'Frete', 'FRETE')", "INSERT INTO terceiro (id, tipo_terceiro) VALUES (1, 2)",
             "INSERT INTO relogio_cadastro (id, descricao) VALUES (3, 'Henry')", "INSERT INTO relogioConfiguracao (id_modelo) VALUES (3)")
        Using d As New Dialogos
            Using frm As New FrmCadastroMotivoReajuste
                frm.Show()
                frm.Localizar(4)
                frm.btExcluir.PerformClick()
            End Using
            Using frm As New FrmCadastroTipoTerceiro
                frm.Show()
                ' The form lists the types in a grid; double-clicking the first row, the only
                ' tipo_autonomo row, loads it for deletion.
                frm.dgvBloco1.CurrentCell = frm.dgvBloco1(0, 0)
                Disparar(frm, "dgvBloco1_DoubleClick")
                frm.btExcluir.PerformClick()
            End Using
            Using frm As New FrmCadastroRelogio
                frm.Show()
                frm.Localizar(3)
                frm.btExcluir.PerformClick()
            End Using
            ' One Dialogos spans the three forms, so all three refusal messages are collected in
            ' one list.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("ele está sendo usado em algum reajuste"))
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Existe Terceiro cadastrado com esse tipo"))
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Modelo está sendo usado na Configuração do Relógio"))
        End Using
        ' Each parent table still holds its single row after the refused deletes.
        Assert.Equal(1L, Linhas("motivo_reajuste"))
        Assert.Equal(1L, Linhas("tipo_autonomo"))
        Assert.Equal(1L, Linhas("relogio_cadastro"))
    End Sub

    <Fact>
    Public Sub TipoTerceiroIncluiPelaTelaEAlteraPelaGrade()
        Limpar("tipo_autonomo", "terceiro")
        Using frm As New FrmCadastroTipoTerceiro, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "5"
            frm.txtDescricao.Text = "Motorista"
            frm.btSalvar.PerformClick()
            ' The rubric is required, so the first save must be refused before the grid gets any
            ' row.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O campo rubrica é obrigátorio"))
            frm.txtRubrica.Text = "FRETE"
            frm.btSalvar.PerformClick()
            ' Rows are counted without the grid's new-row placeholder, which would otherwise add
            ' one.
            Assert.Equal(1, frm.dgvBloco1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            frm.dgvBloco1.CurrentCell = frm.dgvBloco1(0, 0)
            Disparar(frm, "dgvBloco1_DoubleClick")
            ' A row loaded from the grid locks its code, so the next save updates type 5 rather
            ' than inserting.
            Assert.False(frm.txtCodigo.Enabled)
            frm.txtDescricao.Text = "Motorista autônomo"
            frm.btSalvar.PerformClick()
            frm.txtCodigo.Text = "5"
            frm.txtDescricao.Text = "Repetido"
            frm.txtRubrica.Text = "X"
            ' Typing code 5 again with other values is expected to end in the update-failure
            ' message.
            frm.btSalvar.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Problemas ao atualizar o tipo do autônomo."))
        End Using
        ' The description kept is the one from the grid edit, so the failed save changed nothing,
        ' and there is still one row.
        Assert.Equal("Motorista autônomo", Valor("SELECT descricao FROM tipo_autonomo WHERE id = 5"))
        Assert.Equal(1L, Linhas("tipo_autonomo"))
    End Sub

    <Fact>
    Public Sub CidIncluiComIdGeradoERecusaCodigoRepetido()
        Limpar("cid")
        Using frm As New FrmCadastroCid, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "J11"
            frm.txtDescricao.Text = "Influenza"
            frm.btSalvar.PerformClick()
            ' The CID's id is not typed; the form fills txtCodigoPrincipal with the id the insert
            ' produced, which is read back by the CID code.
            Dim id As Long = CLng(Valor("SELECT id FROM cid WHERE codigo_cid = 'J11'"))
            Assert.Equal(id, CLng(frm.txtCodigoPrincipal.Text))
            frm.txtCodigo.Text = "J11.1"
            ' With the id loaded, changing the CID code and saving updates the same row.
            frm.btSalvar.PerformClick()
            Assert.Equal("J11.1", Valor("SELECT codigo_cid FROM cid WHERE id = " & id))

            frm.btNovo.PerformClick()
            frm.txtCodigo.Text = "J11.1"
            frm.txtDescricao.Text = "Outra"
            frm.btSalvar.PerformClick()
            ' A second record with an existing CID code is refused, so the table keeps its single
            ' row.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Código CID já existe na base de dados."))
            Assert.Equal(1L, Linhas("cid"))

            frm.btPesquisar.PerformClick()
            Escolher("J11")
            Assert.Equal("Influenza", frm.txtDescricao.Text)
            frm.btExcluir.PerformClick()
        End Using
        Assert.Equal(0L, Linhas("cid"))
    End Sub

    <Fact>
    Public Sub MotivoGuardaOCodigoSefipEOLimpa()
        Limpar("motivo_afastamento", "sefip")
        ' The SEFIP row has id 5 and code P1, so the assertions can tell which of the two the
        ' motivo stores.
        Exec("INSERT INTO sefip (id, codigo, descricao) VALUES (5, 'P1', 'Doença por mais de 15 dias')")
        Using frm As New FrmCadastroMotivo, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "3"
            frm.txtDescricao.Text = "Doença"
            frm.btPesquisaSefip.PerformClick()
            Escolher("P1")
            frm.btSalvar.PerformClick()
            ' The motivo stores the SEFIP row's id, 5, not its code P1.
            Assert.Equal(5, CInt(Valor("SELECT codigo_sefip FROM motivo_afastamento WHERE id = 3")))

            frm.btNovo.PerformClick()
            ' Novo clears the form and Localizar(3) reloads the motivo, so the SEFIP code and
            ' description shown come back from the database.
            frm.Localizar(3)
            Assert.Equal("P1", frm.txtCodigoSefip.Text)
            Assert.Equal("Doença por mais de 15 dias", frm.txtSefip.Text)
            frm.btLimpaSefip.PerformClick()
            Assert.Equal("", frm.txtIdSefip.Text & frm.txtSefip.Text & frm.txtCodigoSefip.Text)
            frm.btSalvar.PerformClick()
        End Using
        ' After Limpa, the column is saved as 0 rather than NULL. CInt of a DBNull would throw, so
        ' this assertion also requires a value to be present.
        Assert.Equal(0, CInt(Valor("SELECT codigo_sefip FROM motivo_afastamento WHERE id = 3")))
    End Sub

    <Fact>
    Public Sub CategoriaExigeSefipEESocialPegosNaPesquisa()
        Limpar("categoria")
        Using frm As New frmCadastroCategoria, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "1"
            frm.txtDescricao.Text = "Aprendiz"
            frm.btSalvar.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O campo categoria Sefip é obrigatório."))
            ' Without a SEFIP category, the save is refused and no row is written.
            Assert.Equal(0L, Linhas("categoria"))

            frm.btPesquisaSefip.PerformClick()
            ' The SEFIP and eSocial categories come from rows this test does not insert, so the
            ' database must already hold them. The ids asserted below are the ids of the rows
            ' these filters pick first.
            Escolher("Menor aprendiz")
            frm.btPesquisaEsocial.PerformClick()
            Escolher("Empregado - Aprendiz")
            frm.btSalvar.PerformClick()
            Assert.Equal(7, CInt(Valor("SELECT idSefip FROM categoria WHERE id = 1")))
            Assert.Equal(103, CInt(Valor("SELECT idEsocial FROM categoria WHERE id = 1")))

            frm.btNovo.PerformClick()
            frm.Localizar(1)
            ' StartsWith allows the form to show more after the SEFIP description.
            Assert.StartsWith("Menor aprendiz", frm.txtSefip.Text)
            Assert.Equal("Empregado - Aprendiz", frm.txtEsocial.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CboSalvoEnfileiraOEventoS1030()
        Limpar("cbo", "eventosEsocial")
        Using frm As New frmCadastroCBO, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "12"
            frm.txtCBO.Text = "252105"
            frm.txtDescricao.Text = "Administrador"
            ' Month and year are typed as MMyyyy; the assertion below shows they are stored as
            ' yyyy-MM, so 032025 becomes 2025-03.
            frm.txtMesAno.Text = "032025"
            frm.btSalvar.PerformClick()
            frm.btNovo.PerformClick()
            frm.Localizar(12)
            Assert.Equal("252105", frm.txtCBO.Text)
            Assert.Equal("032025", frm.txtMesAno.Text)
        End Using
        Assert.Equal("2025-03", Valor("SELECT iniValid FROM cbo WHERE id = 12"))
        Dim rs As ADODB.Recordset = Nothing
        classMySQL.Consultar("SELECT * FROM eventosEsocial", rs)
        ' Saving the CBO queues exactly one eSocial event row, which refers back to CBO 12 through
        ' identificador.
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal(1, CInt(rs.Fields("id").Value))
        Assert.StartsWith("S-1030", rs.Fields("evento").Value)
        Assert.Equal(ModPrincipal.eSocialPendenteEnvio, rs.Fields("status").Value)
        Assert.Equal("12", rs.Fields("identificador").Value)
        ' Concatenating with an empty string turns a DBNull into an empty string in VB, so a NULL
        ' pkey fails this assertion too.
        Assert.NotEqual("", rs.Fields("pkey").Value & "")
    End Sub

    ''' <summary>
    ''' Both rows drive a table-with-bands form: the table's key column in the detail table, its
    ''' list and add/delete buttons, the table's own value field and column, and the band's from, to
    ''' and rate fields.
    ''' </summary>
    <Theory>
    <InlineData("frmCadastroINSS", "inss", "id_inss", "lvINSS", "btAddInss", "btDelInss", "txtValorTeto", "Valor_Teto", "txtValorDe", "txtValorAte", "txtContribuicao")>
    <InlineData("frmCadastroIRPF", "irpf", "id_irpf", "lvIRPF", "btAddIrpf", "btDelIrpf", "txtValorDep", "deducao_dep", "txtValor", "txtValorFinal", "txtAliquota")>
    Public Sub TabelaComFaixasSubstituiEExcluiSoAFaixaDaTabela(ByVal classe As String, ByVal tabela As String, ByVal chave As String, ByVal lista As String,
                                                                ByVal adicionar As String, ByVal excluir As String, ByVal valorTabela As String, ByVal colunaValor As String,
                                                                ByVal valorDe As String, ByVal valorAte As String, ByVal percentual As String)
        Limpar(tabela, tabela & "_detalhe")
        Dim tipo As Type = GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)
        ' VB declares the upper bound, so this array holds two ids, one for each table created in
        ' the loop.
        Dim tabelas(1) As Long
        Using d As New Dialogos
            For i As Integer = 0 To 1
                Using frm As Form = CType(Activator.CreateInstance(tipo), Form)
                    frm.Show()
                    ' The loop makes two tables, 012024 when i is 0 and 012025 when i is 1, each
                    ' with the same two bands.
                    Campo(frm, "txtMesAno").Text = "01202" & (4 + i)
                    Campo(frm, valorTabela).Text = "1518,00"
                    Clicar(frm, "btSalvar")
                    tabelas(i) = CLng(Campo(frm, "txtCodigoPrincipal").Text)
                    For faixa As Integer = 1 To 2
                        ' The Integer is assigned to Text through implicit conversion, giving "1"
                        ' and "2".
                        Campo(frm, "txtCodigo").Text = faixa
                        Campo(frm, "txtDescricao").Text = "Faixa " & faixa
                        Campo(frm, valorDe).Text = If(faixa = 1, "0", "1518,01")
                        Campo(frm, valorAte).Text = If(faixa = 1, "1518", "2793,88")
                        Campo(frm, percentual).Text = If(faixa = 1, "7,5", "9")
                        CType(Campo(frm, adicionar), Button).PerformClick()
                    Next
                End Using
            Next
            Using frm As Form = CType(Activator.CreateInstance(tipo), Form)
                frm.Show()
                Clicar(frm, "btPesquisar")
                ' Reopening the 2024 table through the search must load both of its bands into the
                ' list.
                Escolher("012024")
                Dim lv As ListView = CType(Campo(frm, lista), ListView)
                Assert.Equal(2, lv.Items.Count)
                Campo(frm, "txtCodigo").Text = "2"
                Campo(frm, "txtDescricao").Text = "Faixa 2 nova"
                Campo(frm, valorDe).Text = "1518,01"
                Campo(frm, valorAte).Text = "2800"
                Campo(frm, percentual).Text = "9"
                ' Adding band 2 again with a new upper limit must replace the band, so the list
                ' stays at two items.
                CType(Campo(frm, adicionar), Button).PerformClick()
                Assert.Equal(2, lv.Items.Count)
                ' Band codes are listed padded to five digits, so band 1 appears as 00001.
                lv.Items.Cast(Of ListViewItem).First(Function(l) l.Text = "00001").Selected = True
                CType(Campo(frm, excluir), Button).PerformClick()
                Assert.Equal(1, lv.Items.Count)
            End Using
        End Using
        Assert.Equal("012024", Valor("SELECT descricao FROM " & tabela & " WHERE id = " & tabelas(0)))
        Assert.Equal(1518D, CDec(Valor("SELECT " & colunaValor & " FROM " & tabela & " WHERE id = " & tabelas(0))))
        ' Across both tables, the 2024 table now has one band, and that band carries the new upper
        ' limit 2800.
        Assert.Equal(1L, Linhas(tabela & "_detalhe", chave & " = " & tabelas(0)))
        Assert.Equal(2800D, CDec(Valor("SELECT faixa_final FROM " & tabela & "_detalhe WHERE id = 2 AND " & chave & " = " & tabelas(0))))
        ' The 2025 table keeps both bands, so the delete removed only the band of the table shown.
        Assert.Equal(2L, Linhas(tabela & "_detalhe", chave & " = " & tabelas(1)))
    End Sub

    <Theory>
    <InlineData("frmCadastroINSS", "inss", "txtValorTeto")>
    <InlineData("frmCadastroIRPF", "irpf", "txtValorDep")>
    Public Sub TabelaSemMesAnoNaoESalva(ByVal classe As String, ByVal tabela As String, ByVal valorTabela As String)
        Limpar(tabela)
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            Campo(frm, valorTabela).Text = "1518,00"
            Clicar(frm, "btSalvar")
            ' Dialogos records each box as title, colon, text. EndsWith therefore means the box's
            ' text ends in the control name txtMesAno.
            Assert.Contains(d.Mensagens, Function(m) m.EndsWith(": txtMesAno"))
        End Using
        Assert.Equal(0L, Linhas(tabela))
    End Sub

    <Theory>
    <InlineData("frmCadastroINSS", "inss", "lvINSS", "btAddInss", "(id, id_inss, descricao_legislacao, data_publicacao) VALUES (1, 1, 'Portaria d''Agosto', '2024-01-01')")>
    <InlineData("frmCadastroIRPF", "irpf", "lvIRPF", "btAddIrpf", "(id, id_irpf, descricao) VALUES (1, 1, 'Portaria d''Agosto')")>
    Public Sub FaixaMostraOApostrofoENaoEApagadaPorUmaInclusaoRecusada(ByVal classe As String, ByVal tabela As String, ByVal lista As String, ByVal adicionar As String, ByVal faixa As String)
        Limpar(tabela, tabela & "_detalhe")
        ' The description is inserted with the quote doubled for SQL, so the stored text has one
        ' apostrophe.
        Exec("INSERT INTO " & tabela & " (id, descricao) VALUES (1, '012024')", "INSERT INTO " & tabela & "_detalhe " & faixa)
        Using frm As Form = CType(Activator.CreateInstance(GetType(FrmCadastroBanco).Assembly.GetType("folha.NET." & classe)), Form), d As New Dialogos
            frm.Show()
            CallByName(frm, "Localizar", CallType.Method, 1.0)
            Dim lv As ListView = CType(Campo(frm, lista), ListView)
            ' The list must show the single apostrophe, as stored.
            Assert.Equal("Portaria d'Agosto", lv.Items(0).SubItems(1).Text)
            Campo(frm, "txtCodigo").Text = "1"
            ' Adding band 1 again without a description is refused. The list and the table must
            ' still hold the old band 1, so the refusal deleted nothing.
            CType(Campo(frm, adicionar), Button).PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("É necessário informar a descrição"))
            Assert.Equal(1, lv.Items.Count)
        End Using
        Assert.Equal(1L, Linhas(tabela & "_detalhe"))
    End Sub

    <Fact>
    Public Sub RacaComApostrofoCarregadaESalvaNaoDobra()
        Limpar("raca")
        Exec("INSERT INTO raca (id, descricao) VALUES (3, 'Parda d''Oeste')")
        Using frm As New frmCadastroRaca, d As New Dialogos
            frm.Show()
            frm.Localizar(3)
            ' Loading and saving without any change must leave the stored text as it was, with one
            ' apostrophe and not two.
            Clicar(frm, "btSalvar")
        End Using
        Assert.Equal("Parda d'Oeste", Valor("SELECT descricao FROM raca WHERE id = 3"))
    End Sub

    <Fact>
    Public Sub PprIncluiCarregaEAltera()
        Limpar("ppr")
        Using frm As New FrmCadastroPRL, d As New Dialogos
            frm.Show()
            frm.txtMesAno.Text = "122024"
            frm.txtValor1.Text = ""
            frm.btSalvar.PerformClick()
            ' Band 1's value is required; with it empty, no row is written.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O campo valor da faixa 1 é obrigátorio"))
            Assert.Equal(0L, Linhas("ppr"))
            ' The bands get values 1000,00 to 5000,00. Their rates are 0 for band 1, then 10,5,
            ' 15,5, 20,5 and 25,5. Their deductions are 0 for band 1, then 200, 300, 400 and 500,
            ' so deduzir4 is 400.
            For faixa As Integer = 1 To 5
                CType(Campo(frm, "txtValor" & faixa), TextBox).Text = (faixa * 1000) & ",00"
                CType(Campo(frm, "txtAliquota" & faixa), TextBox).Text = If(faixa = 1, "0", (faixa * 5) & ",5")
                CType(Campo(frm, "txtValorDeduzir" & faixa), TextBox).Text = If(faixa = 1, "0", faixa & "00")
            Next
            frm.btSalvar.PerformClick()
            Dim id As Integer = CInt(frm.txtCodigoPrincipal.Text)

            frm.btNovo.PerformClick()
            frm.btPesquisar.PerformClick()
            ' The search lists the month as 12/2024, while the form took 122024.
            Escolher("12/2024")
            Assert.Equal(id, CInt(frm.txtCodigoPrincipal.Text))
            ' The value is shown back with a thousands separator and two decimals.
            Assert.Equal("5.000,00", frm.txtValor5.Text)
            frm.txtAliquota5.Text = "27,5"
            ' Saving the loaded record updates it, so the table still has one row after the new
            ' rate.
            frm.btSalvar.PerformClick()
        End Using
        Assert.Equal(1L, Linhas("ppr"))
        ' The same month is kept as the number 202412 and as the text 12/2024.
        Assert.Equal(202412, CInt(Valor("SELECT ano_mes FROM ppr")))
        Assert.Equal("12/2024", Valor("SELECT ano_mes_formatado FROM ppr"))
        Assert.Equal(27.5D, CDec(Valor("SELECT aliquota5 FROM ppr")))
        Assert.Equal(400D, CDec(Valor("SELECT deduzir4 FROM ppr")))
    End Sub

    <Fact>
    Public Sub SalarioMinimoListaRecusaMesRepetidoEExclui()
        Limpar("salario_minimo")
        Using frm As New FrmCadastroSalarioMinimo, d As New Dialogos
            frm.Show()
            frm.txtMesAno.Text = "012025"
            frm.txtValor.Text = "0,00"
            frm.btSalvar.PerformClick()
            ' A zero value is refused before anything is written.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O valor não pode ser 0 (zero)."))
            frm.txtValor.Text = "1518,00"
            frm.btSalvar.PerformClick()
            ' The typed 012025 is stored as ano_mes 202501 and listed as 01/2025.
            Assert.Equal(1518D, CDec(Valor("SELECT valor FROM salario_minimo WHERE ano_mes = 202501")))
            Assert.Equal("01/2025", frm.lv.Items(0).Text)

            frm.txtMesAno.Text = "012025"
            frm.txtValor.Text = "1600"
            frm.btSalvar.PerformClick()
            ' A second record for the same month is refused, leaving one row.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Já existe um registro para esse mês/ano"))
            Assert.Equal(1L, Linhas("salario_minimo"))

            frm.lv.Items(0).Selected = True
            ' The list click is raised by hand through Disparar, since a ListView has no
            ' PerformClick. It loads the selected month back into the form.
            Disparar(frm, "lv_Click")
            Assert.Equal("012025", frm.txtMesAno.Text)
            frm.btExcluir.PerformClick()
            ' The delete removes the row from the list and from the table.
            Assert.Empty(frm.lv.Items)
        End Using
        Assert.Equal(0L, Linhas("salario_minimo"))
    End Sub

    <Fact>
    Public Sub SalarioMinimoRecusaMesIncompletoEAvisaAoExcluirMesSemRegistro()
        Limpar("salario_minimo")
        Using frm As New FrmCadastroSalarioMinimo, d As New Dialogos
            frm.Show()
            frm.txtMesAno.Text = "13/2025"
            frm.txtValor.Text = "1518,00"
            frm.btSalvar.PerformClick()
            frm.txtMesAno.Text = "01/202"
            frm.btSalvar.PerformClick()
            ' Month 13 and a three-digit year are both refused with the same message, so it
            ' appears twice.
            Assert.Equal(2, d.Mensagens.Where(Function(m) m.Contains("Mês/Ano vigente é obrigatório.")).Count())
            Assert.Equal(0L, Linhas("salario_minimo"))

            frm.txtMesAno.Text = "02/2025"
            frm.btExcluir.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Não existe registro para esse mês/ano"))
            ' Deleting a month with no record only warns; no success message may follow.
            Assert.DoesNotContain(d.Mensagens, Function(m) m.Contains("excluído com sucesso"))
        End Using
    End Sub

    <Fact>
    Public Sub PlanoDeSaudeIncluiComCnpjFormatadoAlteraEExclui()
        Limpar("plano_saude")
        Using frm As New FrmCadastroPlanoSaude, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "3"
            frm.txtRazaoSocial.Text = "Saúde Boa S.A."
            frm.txtRegistroANS.Text = "123456"
            frm.btSalvar.PerformClick()
            ' The CNPJ is required, so the first save is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo CNPJ é obrigátorio"))
            frm.txtCNPJ.Text = "12345678000195"
            frm.chkAtivo.Checked = True
            frm.btSalvar.PerformClick()
            ' The CNPJ typed as 14 digits is also stored in the masked form 12.345.678/0001-95.
            Assert.Equal("12.345.678/0001-95", Valor("SELECT cnpj_formatado FROM plano_saude WHERE id = 3"))
            frm.chkAtivo.Checked = False
            frm.btSalvar.PerformClick()
            ' Unchecking Ativo and saving again updates the row to 0.
            Assert.Equal(0, CInt(Valor("SELECT ativo FROM plano_saude WHERE id = 3")))

            frm.btNovo.PerformClick()
            frm.btPesquisar.PerformClick()
            Escolher("Boa")
            ' Reloading through the search brings back the bare digits and the unchecked box.
            Assert.Equal("12345678000195", frm.txtCNPJ.Text)
            Assert.False(frm.chkAtivo.Checked)
            frm.btExcluir.PerformClick()
        End Using
        Assert.Equal(0L, Linhas("plano_saude"))
    End Sub

    <Fact>
    Public Sub ReembolsoDePlanoDeSaudeDoDependente()
        Limpar("plano_saude", "plano_saude_reembolso", "colaborador_convenio")
        ' Only collaborator 50 is deleted and reinserted, so other collaborators in the table
        ' stay. Its convenio rows are the holder, id 8, and a child, id 9.
        Exec("DELETE FROM colaborador WHERE id = 50", "INSERT INTO colaborador (id, nome) VALUES (50, 'Maria Reembolso')",
             "INSERT INTO colaborador_convenio (id, id_colaborador, parentesco, nome) VALUES (8, 50, '01 - Titular', 'Maria'), (9, 50, '03 - Filho', 'João')",
             "INSERT INTO plano_saude (id, razao_social) VALUES (3, 'Saúde Boa S.A.')")
        Using frm As New FrmCadastroPlanoSaudeReembolso, d As New Dialogos
            frm.Show()
            frm.btPesqColaborador.PerformClick()
            Escolher("Maria Reembolso")
            ' With the holder option, the combo shows the holder's convenio row, its id padded to
            ' three digits.
            Assert.Equal("008 - Maria", frm.cboDependente.Text)
            frm.rbDependente.Checked = True
            ' Switching to the dependant option shows the child's row instead, and that id, 9, is
            ' the one saved below.
            Assert.Equal("009 - João", frm.cboDependente.Text)
            frm.btPesquisaPlanoSaude.PerformClick()
            Escolher("Boa")
            frm.txtData.Value = New Date(2025, 3, 15)
            frm.txtCPF.Text = "12345678909"
            frm.txtNomeRazaoSocial.Text = "Clínica Sorriso"
            frm.btSalvar.PerformClick()
            ' Without a value, the save is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo valor é obrigátorio"))
            frm.txtValor.Text = "150,50"
            frm.btSalvar.PerformClick()
        End Using
        Dim rs As ADODB.Recordset = Nothing
        classMySQL.Consultar("SELECT * FROM plano_saude_reembolso", rs)
        Assert.Equal(1, rs.RecordCount)
        ' ano_mes comes from the date 2025-03-15, as 202503, and 150,50 is stored as 150.5.
        Assert.Equal(202503, CInt(rs.Fields("ano_mes").Value))
        Assert.Equal(9, CInt(rs.Fields("id_colaborador_convenio").Value))
        Assert.Equal(150.5D, CDec(rs.Fields("valor_reembolso").Value))
        Assert.Equal("12345678909", rs.Fields("cpf").Value)
        Assert.Equal(3, CInt(rs.Fields("id_plano_saude").Value))
    End Sub

    <Fact>
    Public Sub CnpjIncompletoNaoESalvo()
        Limpar("plano_saude", "plano_saude_reembolso", "colaborador_convenio")
        Exec("DELETE FROM colaborador WHERE id = 50", "INSERT INTO colaborador (id, nome) VALUES (50, 'Maria Reembolso')",
             "INSERT INTO colaborador_convenio (id, id_colaborador, parentesco, nome) VALUES (8, 50, '01 - Titular', 'Maria')")
        Using frm As New FrmCadastroPlanoSaude, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "3"
            frm.txtRazaoSocial.Text = "Saúde Boa S.A."
            frm.txtRegistroANS.Text = "123456"
            frm.txtCNPJ.Text = "1234567"
            frm.btSalvar.PerformClick()
            ' Seven digits are not enough for a CNPJ, so the plan is refused like an empty one.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo CNPJ é obrigátorio"))
        End Using
        ' The plan is inserted directly, because the form above did not save it.
        Exec("INSERT INTO plano_saude (id, razao_social) VALUES (3, 'Saúde Boa S.A.')")
        Using frm As New FrmCadastroPlanoSaudeReembolso, d As New Dialogos
            frm.Show()
            frm.Localizar(50)
            frm.LocalizarPlanoSaude(3)
            frm.rbJuridica.Checked = True
            ' A juridical provider needs a complete CNPJ too; seven digits are refused with the
            ' provider message.
            frm.txtCNPJ.Text = "1234567"
            frm.txtNomeRazaoSocial.Text = "Clínica Sorriso"
            frm.txtValor.Text = "150,50"
            frm.btSalvar.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo CNPJ do prestador de serviço é obrigátorio"))
        End Using
        Assert.Equal(1L, Linhas("plano_saude"))
        ' Neither form wrote anything: the only plan is the one inserted, and there is no
        ' reimbursement.
        Assert.Equal(0L, Linhas("plano_saude_reembolso"))
    End Sub

    <Fact>
    Public Sub ReembolsoGuardaODependenteDeCodigoComQuatroDigitos()
        Limpar("plano_saude", "plano_saude_reembolso", "colaborador_convenio")
        Exec("DELETE FROM colaborador WHERE id = 50", "INSERT INTO colaborador (id, nome) VALUES (50, 'Maria Reembolso')",
             "INSERT INTO colaborador_convenio (id, id_colaborador, parentesco, nome) VALUES (1009, 50, '03 - Filho', 'João')",
             "INSERT INTO plano_saude (id, razao_social) VALUES (3, 'Saúde Boa S.A.')")
        Using frm As New FrmCadastroPlanoSaudeReembolso, d As New Dialogos
            frm.Show()
            frm.Localizar(50)
            frm.rbDependente.Checked = True
            ' A four-digit id is shown whole; the three-digit padding seen for 8 and 9 does not
            ' cut it.
            Assert.Equal("1009 - João", frm.cboDependente.Text)
            frm.LocalizarPlanoSaude(3)
            frm.txtCPF.Text = "12345678909"
            frm.txtNomeRazaoSocial.Text = "Clínica Sorriso"
            frm.txtValor.Text = "150,50"
            frm.btSalvar.PerformClick()
        End Using
        ' The saved id is 1009, so the whole number before the dash is kept.
        Assert.Equal(1009, CInt(Valor("SELECT id_colaborador_convenio FROM plano_saude_reembolso")))
    End Sub

    <Fact>
    Public Sub FeriadoIncluiPesquisaAlteraEExclui()
        Limpar("feriado")
        Using frm As New FrmCadastroFeriado, d As New Dialogos
            frm.Show()
            frm.txtDescricao.Text = "Natal"
            frm.btSalvar.PerformClick()
            ' The day is required, so saving with only the description is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O dia é obrigatório."))
            frm.cmbDia.SelectedItem = "25"
            frm.cmbMes.SelectedItem = "12 - DEZEMBRO"
            frm.btSalvar.PerformClick()
            Dim id As Long = CLng(frm.txtCodigoPrincipal.Text)
            ' From the chosen item 12 - DEZEMBRO, the month's description column keeps only the
            ' name.
            Assert.Equal("DEZEMBRO", Valor("SELECT descricao_mes FROM feriado WHERE id = " & id))

            frm.btNovo.PerformClick()
            frm.btPesquisar.PerformClick()
            Escolher("25")
            Assert.Equal("Natal", frm.txtDescricao.Text)
            Assert.Equal("12 - DEZEMBRO", frm.cmbMes.Text)
            frm.cmbDia.SelectedItem = "24"
            frm.btSalvar.PerformClick()
            ' Changing the day of the record found by search updates the same id, which is then
            ' deleted.
            Assert.Equal(24, CInt(Valor("SELECT dia FROM feriado WHERE id = " & id)))
            frm.btExcluir.PerformClick()
        End Using
        Assert.Equal(0L, Linhas("feriado"))
    End Sub

    <Fact>
    Public Sub ConfiguracaoDoRelogioGravaOLeiauteDoModelo()
        Limpar("relogio_cadastro", "relogioConfiguracao")
        Exec("INSERT INTO relogio_cadastro (id, descricao) VALUES (1, 'Henry'), (2, 'Madis')")
        Dim campos() As String = {"txtPosicaoTipoMarcacao", "txtTamanhoTipoMarcacao", "txtPosicaoData", "txtTamanhoData", "txtPosicaoHora", "txtTamanhoHora", "txtPosicaoPis", "txtTamanhoPis"}
        Using d As New Dialogos
            Using frm As New FrmConfiguracaoRelogio
                frm.Show()
                ' Models are listed as id padded to two digits, a dash and the description, so
                ' Madis, id 2, is the second item.
                Assert.Equal("02 - Madis", frm.cmbModeloRelogio.Items(1))
                frm.cmbModeloRelogio.SelectedIndex = 1
                frm.btSalvar.PerformClick()
                ' The first save, with the layout fields empty, is refused with the PIS-size
                ' message.
                Assert.Contains(d.Mensagens, Function(m) m.Contains("O campo tamanho do PIS é obrigátorio"))
                For i As Integer = 0 To campos.Length - 1
                    ' The eight fields get 1 to 8 in array order, so txtPosicaoPis, the seventh,
                    ' gets 7, which is asserted as posicao_pis below.
                    Campo(frm, campos(i)).Text = (i + 1).ToString()
                Next
                frm.btSalvar.PerformClick()
                frm.txtTamanhoPis.Text = "12"
                ' Saving again after changing the PIS size updates the model's layout; there is
                ' still one row.
                frm.btSalvar.PerformClick()
            End Using
            Using frm As New FrmConfiguracaoRelogio
                frm.Show()
                frm.cmbModeloRelogio.SelectedIndex = 1
                ' A new form, on picking the same model, loads the saved layout.
                Assert.Equal("12", frm.txtTamanhoPis.Text)
                Assert.Equal("00002", frm.txtCodigoPrincipal.Text)
            End Using
        End Using
        Assert.Equal(1L, Linhas("relogioConfiguracao"))
        Assert.Equal("Madis", Valor("SELECT descricao_modelo FROM relogioConfiguracao WHERE id_modelo = 2"))
        Assert.Equal(7, CInt(Valor("SELECT posicao_pis FROM relogioConfiguracao WHERE id_modelo = 2")))
    End Sub

    <Fact>
    Public Sub RubricaComDataFinalIncluiPesquisaEExclui()
        Limpar("rubricasfolha")
        Using frm As New FrmCadastroRubrica, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "15"
            frm.btSalvar.PerformClick()
            ' The Rubrica field is required, so a save with only the code is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo Rubrica é obrigátorio"))
            frm.txtRubrica.Text = "Salário"
            frm.txtDescricao.Text = "Salário base"
            frm.txtDataInicial.Value = New Date(2025, 1, 1)
            frm.txtDataFinal.Checked = True
            frm.txtDataFinal.Value = New Date(2025, 12, 31)
            frm.btSalvar.PerformClick()
            ' Checking the end-date box makes the rubric stored with termino 1.
            Assert.Equal(1, CInt(Valor("SELECT termino FROM rubricasfolha WHERE id = 15")))

            frm.btNovo.PerformClick()
            frm.btPesquisar.PerformClick()
            Escolher("Salário")
            Assert.Equal("Salário base", frm.txtDescricao.Text)
            Assert.True(frm.txtDataFinal.Checked)
            ' Only the date part is compared, as the picker may carry a time.
            Assert.Equal(New Date(2025, 12, 31), frm.txtDataFinal.Value.Date)
            frm.btExcluir.PerformClick()
        End Using
        Assert.Equal(0L, Linhas("rubricasfolha"))
    End Sub

    <Fact>
    Public Sub TransporteGuardaATarifa()
        Limpar("transporte")
        Using frm As New FrmCadastroTransporte, d As New Dialogos
            frm.Show()
            frm.txtCodigo.Text = "4"
            frm.txtDescricao.Text = "Ônibus urbano"
            frm.txtTarifa.Text = "4,50"
            frm.btSalvar.PerformClick()
            frm.txtTarifa.Text = "5,25"
            ' The second save updates the fare of code 4 to 5,25.
            frm.btSalvar.PerformClick()
            frm.btNovo.PerformClick()
            frm.btPesquisar.PerformClick()
            Escolher("urbano")
            Assert.Equal("5,25", frm.txtTarifa.Text)
            frm.btExcluir.PerformClick()
            Assert.Equal(0L, Linhas("transporte"))
            frm.txtCodigo.Text = "4"
            frm.txtDescricao.Text = "Ônibus"
            frm.btSalvar.PerformClick()
            ' After the delete, the next save without retyping the fare is refused, so the delete
            ' must have cleared txtTarifa.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Campo tarifa é obrigátorio"))
        End Using
        Assert.Equal(0L, Linhas("transporte"))
    End Sub

    <Fact>
    Public Sub MonitoramentoDaSaudeGravaOExameEEnfileiraOS2220()
        Limpar("monitoramento_saude", "eventosEsocial")
        Exec("DELETE FROM colaborador WHERE id = 60", "INSERT INTO colaborador (id, nome) VALUES (60, 'Ana Exame')")
        Using frm As New frmMonitoramentoSaude, d As New Dialogos
            frm.Show()
            frm.btPesqColaborador.PerformClick()
            Escolher("Ana Exame")
            frm.btPesqExameOcupacional.PerformClick()
            Escolher("periódico")
            frm.cmbResultadoASO.SelectedIndex = 0
            frm.cmbOrdemExame.SelectedIndex = 1
            frm.cmbIndicacaoResultado.SelectedIndex = 0
            ' States are listed with their code first, so FindString picks the item beginning 35 -
            ' , shown below as 35 - SP.
            frm.cboEstado.SelectedIndex = frm.cboEstado.FindString("35 - ")
            frm.txtDataASO.Value = New Date(2025, 3, 10)
            frm.txtDataExame.Value = New Date(2025, 3, 9)
            frm.txtMedico.Text = "Dra. Clara"
            frm.txtCRM.Text = "12345"
            frm.btAdicionar.PerformClick()
            Assert.Equal(1, frm.lv.Items.Count)
            ' Adding saves the exam and clears the form; the principal code is empty again.
            Assert.Equal("", frm.txtCodigoPrincipal.Text)

            frm.lv.Items(0).Selected = True
            ' Clicking the list item reloads the saved exam into the form, with the combos and the
            ' exam id restored.
            Disparar(frm, "lv_Click")
            Assert.Equal("Dra. Clara", frm.txtMedico.Text)
            Assert.Equal("1", frm.txtIdExameOcupacional.Text)
            Assert.Equal("35 - SP", frm.cboEstado.Text)
            Assert.Equal("02 - Sequencial", frm.cmbOrdemExame.Text)
            frm.txtCRM.Text = "54321"
            ' Adding again with the record loaded updates it; the table keeps one row with the new
            ' CRM.
            frm.btAdicionar.PerformClick()
        End Using
        Dim rs As ADODB.Recordset = Nothing
        classMySQL.Consultar("SELECT * FROM monitoramento_saude", rs)
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal(60, CInt(rs.Fields("id_colaborador").Value))
        ' The combo items map to their codes: the exam chosen gives 1 and the order 02 -
        ' Sequencial gives 2.
        Assert.Equal(1, CInt(rs.Fields("tpExameOcup").Value))
        Assert.Equal(2, CInt(rs.Fields("ordExame").Value))
        Assert.Equal("SP", rs.Fields("ufCrm").Value)
        Assert.Equal("54321", rs.Fields("nrCrm").Value)
        Assert.Equal(New Date(2025, 3, 10), CDate(rs.Fields("dtAso").Value))
        Dim id As String = rs.Fields("id").Value.ToString()
        classMySQL.Consultar("SELECT * FROM eventosEsocial ORDER BY id", rs)
        ' Each add queued an S-2220 event, two in all. The first one, by id, refers to the exam's
        ' row and carries MONITORAMENTO_SAUDE.
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal("S-2220 - Monitoramento da Saúde do Trabalhador. - Ana Exame", rs.Fields("evento").Value)
        Assert.Equal(id, rs.Fields("identificador").Value)
        Assert.Equal("MONITORAMENTO_SAUDE", rs.Fields("info_complementar").Value)
        Assert.Equal(ModPrincipal.eSocialPendenteEnvio, rs.Fields("status").Value)
    End Sub

    ''' <summary>
    ''' Times are typed as HHmm without a colon, in the order morning in, morning out, afternoon in,
    ''' afternoon out.
    ''' </summary>
    Private Shared Sub Batidas(ByVal frm As FrmRelogioManual, ByVal dia As Date, ByVal ParamArray horas() As String)
        frm.dataCadastro.Value = dia
        frm.txtManhaEntrada.Text = horas(0)
        frm.txtManhaSaida.Text = horas(1)
        frm.txtTardeEntrada.Text = horas(2)
        frm.txtTardeSaida.Text = horas(3)
        frm.btnAdicionar.PerformClick()
    End Sub

    <Fact>
    Public Sub RelogioManualLancaEEfetivaOMes()
        Limpar("relogio_horarios", "rastreamento")
        Exec("DELETE FROM colaborador WHERE id = 70", "INSERT INTO colaborador (id, nome) VALUES (70, 'Pedro Ponto')")
        Using frm As New FrmRelogioManual, d As New Dialogos
            frm.Show()
            frm.btPesqColaborador.PerformClick()
            Escolher("Pedro Ponto")
            Batidas(frm, New Date(2025, 3, 10), "0800", "1200", "1300", "1730")
            Assert.Equal(1, frm.lsTratamento.Items.Count)
            ' Column 8 gives the worked time: 08:00 to 12:00 is 4 hours and 13:00 to 17:30 is 4.5
            ' hours, so 08:30:00.
            Assert.Equal("08:30:00", frm.lsTratamento.Items(0).SubItems(8).Text)
            frm.ToolStripButton1.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Efetivação finalizada com sucesso."))
        End Using
        ' Effectivating writes a row for every day of March 2025, 31 in all, not only for the day
        ' typed.
        Assert.Equal(31L, Linhas("relogio_horarios", "id_colaborador = 70 AND ano_mes = '202503'"))
        Dim rs As ADODB.Recordset = Nothing
        classMySQL.Consultar("SELECT * FROM relogio_horarios WHERE id_colaborador = 70 AND data = '2025-03-10'", rs)
        ' The typed times are stored with colons.
        Assert.Equal("08:00 12:00 13:00 17:30", String.Join(" ", rs.Fields("ponto1").Value, rs.Fields("ponto2").Value, rs.Fields("ponto3").Value, rs.Fields("ponto4").Value))
        ' 2025-03-10 is a Monday, and the row stores weekday 1.
        Assert.Equal(1, CInt(rs.Fields("id_diaSemana").Value))
        classMySQL.Consultar("SELECT * FROM rastreamento", rs)
        Assert.Equal("PONTO", rs.Fields("modulo").Value)
        Assert.Equal("202503", rs.Fields("ano_mes").Value)
        ' One tracking row records the month, both as 202503 and as 03/2025, under module PONTO.
        Assert.Equal("03/2025", rs.Fields("mes_ano").Value)
    End Sub

    <Fact>
    Public Sub RelogioManualRecusaHorarioForaDeOrdemEDiaRepetidoERemove()
        ' The list stays in memory and nothing is effectivated, so no table needs emptying first.
        Exec("DELETE FROM colaborador WHERE id = 70", "INSERT INTO colaborador (id, nome) VALUES (70, 'Pedro Ponto')")
        Using frm As New FrmRelogioManual, d As New Dialogos
            frm.Show()
            frm.Localizar(70)
            Batidas(frm, New Date(2025, 3, 10), "1200", "0800", "1300", "1700")
            ' A morning entry later than the morning exit is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Horário de entrada está manior que o Horário de saída (manhã)"))
            Batidas(frm, New Date(2025, 3, 10), "0800", "1200", "1100", "1700")
            Assert.Contains(d.Mensagens, Function(m) m.Contains("O Horário de saída da manhã está manior que o Horário de entrada da tarde"))
            ' A morning exit later than the afternoon entry is refused too, so neither attempt
            ' reached the list.
            Assert.Equal(0, frm.lsTratamento.Items.Count)
            Batidas(frm, New Date(2025, 3, 10), "0800", "1200", "1300", "1700")
            Batidas(frm, New Date(2025, 3, 10), "0900", "1200", "1300", "1800")
            ' A second entry for a date already in the list is refused.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Existe um lançamento para essa data deste colaborador na lista"))
            Batidas(frm, New Date(2025, 3, 11), "0900", "1200", "1300", "1800")
            Assert.Equal(2, frm.lsTratamento.Items.Count)
            frm.lsTratamento.Items(0).Selected = True
            frm.btnRemover.PerformClick()
            Assert.Equal(1, frm.lsTratamento.Items.Count)
            ' Removing the first item, the 10th, leaves the 11th, whose morning entry is 09:00.
            Assert.Equal("09:00", frm.lsTratamento.Items(0).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RelogioManualImportaPlanilhaEDesfazSeFaltaHorario()
        Limpar("relogio_horarios", "rastreamento")
        Dim xlsx As String = Path.Combine(Path.GetTempPath(), "folha_cadastros_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using pasta As New XLWorkbook
            Dim planilha = pasta.Worksheets.Add("Horario")
            Dim linhas()() As String = {
                New String() {"Código", "Data", "Entrada", "Saída almoço", "Retorno almoço", "Saída"},
                New String() {"70", "10/03/2025", "08:00", "12:00", "13:00", "17:00"},
                New String() {"70", "11/03/2025", "08:00", "12:00", "13:00", ""}}
            For l As Integer = 0 To linhas.Length - 1
                For c As Integer = 0 To 5
                    If linhas(l)(c) <> "" Then planilha.Cell(l + 1, c + 1).Value = linhas(l)(c)
                Next
            Next
            pasta.SaveAs(xlsx)
        End Using
        Using frm As New FrmRelogioManual, d As New Dialogos
            frm.Show()
            Using New ArquivoEscolhido(frm.ofd, xlsx)
                frm.btImportar.PerformClick()
            End Using
            Assert.Equal(2, frm.lsTratamento.Items.Count)
            ' Column 9 holds the collaborator code read from the sheet.
            Assert.Equal("70", frm.lsTratamento.Items(1).SubItems(9).Text)

            frm.ToolStripButton1.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("está faltando horário"))
            ' The missing time stops the whole effectivation: no day rows and no tracking row were
            ' written for the complete line either.
            Assert.Equal(0L, Linhas("relogio_horarios"))
            Assert.Equal(0L, Linhas("rastreamento"))

            frm.lsTratamento.Items(1).Selected = True
            frm.btnRemover.PerformClick()
            frm.ToolStripButton1.PerformClick()
        End Using
        ' With the incomplete line removed, the effectivation writes March's 31 days and one
        ' tracking row.
        Assert.Equal(31L, Linhas("relogio_horarios"))
        Assert.Equal("17:00", Valor("SELECT ponto4 FROM relogio_horarios WHERE data = '2025-03-10'"))
        Assert.Equal(1L, Linhas("rastreamento", "modulo = 'PONTO'"))
    End Sub

End Class
