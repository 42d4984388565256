Imports System.IO
Imports ClosedXML.Excel

''' <summary>SEFIP and DIRF files, SEFIP codes and the spreadsheet imports (part H).</summary>
Public Class TestesSefip

    Private Shared Function PastaTemporaria() As String
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "folha_sefip_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Return pasta
    End Function

    ''' <summary>Writes an .xlsx with one sheet: row 1 is a header, then the rows given.</summary>
    Private Shared Function Planilha(ByVal aba As String, ByVal ParamArray linhas()() As Object) As String
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "planilha.xlsx")
        Using pasta As New XLWorkbook
            Dim ws = pasta.Worksheets.Add(aba)
            ws.Cell(1, 1).Value = "CABECALHO"
            For i As Integer = 0 To linhas.Length - 1
                For j As Integer = 0 To linhas(i).Length - 1
                    If linhas(i)(j) IsNot Nothing Then ws.Cell(i + 2, j + 1).Value = XLCellValue.FromObject(linhas(i)(j))
                Next
            Next
            pasta.SaveAs(arquivo)
        End Using
        Return arquivo
    End Function

    Private Shared Sub EmpresaExemplo()
        Limpar("empresa")
        Exec("INSERT INTO empresa (id, razao_social, cnpj, cnpj_formatado, nomePessoaContato, cpfPessoaContato, dddFoneContato, foneContato, descricao_logradouro, numero, " &
             "descricao_bairro, cep, descricao_municipio, descricao_estado, cnae, rat, fpas) VALUES (1, 'Empresa Exemplo Ltda', '12345678000190', '12.345.678/0001-90', " &
             "'Maria Contato', '111.222.333-44', '11', '33334444', 'Rua das Flores', '100', 'Centro', '01001000', 'Sao Paulo', 'SP', '6201501', '2', '515')")
    End Sub

    <Fact>
    Public Sub GeraArquivoSefipRegistroARegistro()
        EmpresaExemplo()
        Limpar("colaborador", "cbo", "folha", "folha_det", "decimoterceiro", "afastamento", "rescisao", "sefip", "rpa", "terceiro", "temp_sefip", "geracao_sefip", "geracao_sefip_parametros")
        Exec("INSERT INTO cbo (id, cbo, descricao) VALUES (1, '411005', 'Auxiliar de escritorio')",
             "INSERT INTO colaborador (id, nome, pis_pasep, data_admissao, data_nascimento, carteira_trabalho, serie, id_cbo, id_categoria) VALUES " &
             "(1, 'José da Conceição', '12345678901', '2020-03-15', '1990-07-01', '1234567', '00012', 1, 1), " &
             "(2, 'Ana Souza', '10987654321', '2018-05-02', '1985-01-20', '7654321', '00034', 1, 1)",
             "INSERT INTO folha (ano_mes, id_colaborador, valorBaseFgts) VALUES ('202403', 1, 2500.50), ('202403', 2, 1800.00), ('202402', 1, 999.00)",
             "INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, tipo) VALUES " &
             "(202403, 1, 6, 'FGTS', 8, 200.04, 'N'), (202403, 1, 2, 'INSS', 9, 230.00, 'D'), (202403, 2, 6, 'FGTS', 8, 144.00, 'N'), " &
             "(202403, 2, 5, 'Salário Família', 1, 59.82, 'P')",
             "INSERT INTO sefip (id, codigo, descricao) VALUES (5, 'P1', 'Doença')",
             "INSERT INTO afastamento (id_colaborador, dataAfastamento, data_fim_afastamento, encerrar, id_sefip) VALUES (1, '2024-03-10', '2024-04-10', 0, 5)",
             "INSERT INTO rescisao (id_colaborador, data_demissao, mtvDeslig) VALUES (2, '2024-03-20', '1')")
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "sefip.re")

        Using d As New Dialogos(DialogResult.OK)
            Using outros As New AoAbrir(Of frmGfipOutrosDados)(Sub(f)
                                                                   f.lvRazao.Items(0).Selected = True
                                                                   f.btSalvar.PerformClick()
                                                               End Sub)
                Dim frm As New frmGfipGeracao
                frm.Show()
                frm.txtMesAno.Text = "032024"
                frm.txtDiretorio.Text = arquivo
                frm.btOutrosDados.PerformClick()
                Assert.Equal(1, frm.varCodigoRazao)
                frm.btGerar.PerformClick()

                Dim linhas() As String = File.ReadAllLines(arquivo)
                Assert.All(linhas, Sub(l) Assert.Equal(360, l.Length))
                Assert.All(linhas, Sub(l) Assert.EndsWith("*", l))
                Assert.Equal({"00", "10", "30", "30", "32", "32", "90"}, linhas.Select(Function(l) l.Substring(0, 2)).ToArray())

                Assert.Equal("00" & Space(51) & "11" & "12345678000190" & "Empresa Exemplo Ltda".PadRight(30) & "Maria Contato".PadRight(20) &
                             "Rua das Flores 100".PadRight(50) & "Centro".PadRight(20) & "01001000" & "Sao Paulo".PadRight(20) & "SP" & "001133334444" &
                             "recursoshumanos@cooperativa.example".PadRight(60) & "202403" & "115" & "1" & " " & Space(8) & "1" & Space(8) & Space(7) &
                             "1" & "12345678000190" & Space(18) & "*", linhas(0))
                ' Record 10: company, salário família of the month in cents, RAT padded on the right.
                Assert.Equal("10" & "1" & "12345678000190" & New String("0"c, 36) & "Empresa Exemplo Ltda".PadRight(40), linhas(1).Substring(0, 93))
                Assert.Equal("N" & "6201501" & "N" & "20" & "0" & "1" & "515" & "4163" & "2100" & Space(5) & "000000000005982", linhas(1).Substring(205, 44))
                ' Records 30 come in PIS order: remuneration in cents, CBO as 0 + four digits, accents stripped.
                Assert.Equal("30" & "1" & "12345678000190" & Space(15) & "10987654321" & "02052018" & "01" & "Ana Souza".PadRight(70) & "00000000002" &
                             "7654321" & "00034" & "02052018" & "20011985" & "04110" & "000000000180000" & New String("0"c, 15) & "  " & "01" &
                             New String("0"c, 60) & Space(98) & "*", linhas(2))
                Assert.Equal("12345678901" & "15032020" & "01" & "Jose da Conceicao".PadRight(70), linhas(3).Substring(32, 91))
                Assert.Equal("04110" & "000000000250050" & New String("0"c, 15) & "  " & "01" & New String("0"c, 15) & "000000000250050",
                             linhas(3).Substring(162, 69))
                ' The employee's open leave, with the code of its sefip row, right after his record 30.
                Assert.Equal("32" & "1" & "12345678000190" & " " & Space(14) & "12345678901" & "15032020" & "01" & "Jose da Conceicao".PadRight(70) &
                             "P1" & "10032024" & " " & Space(225) & "*", linhas(4))
                ' The dismissal: motive 1 is movement H.
                Assert.Equal("32" & "1" & "12345678000190" & "0" & New String("0"c, 14) & "10987654321" & "02052018" & "01" & "Ana Souza".PadRight(70) &
                             "H " & "20032024" & " " & Space(225) & "*", linhas(5))
                Assert.Equal("90" & New String("9"c, 51) & Space(306) & "*", linhas(6))

                Assert.Equal("202403", Valor("SELECT competencia FROM geracao_sefip"))
                Assert.Equal("Folha Mensal", Valor("SELECT tipo_folha FROM geracao_sefip"))
                Assert.Equal(Format(Today, "yyyyMMdd"), Valor("SELECT data_emissao FROM geracao_sefip"))
                Assert.Equal(4300.5D, CDec(Valor("SELECT valor_total FROM geracao_sefip")))
                Assert.Equal(344.04D, CDec(Valor("SELECT valor_fgts FROM geracao_sefip")))
                Assert.Equal(1, CInt(Valor("SELECT CodigoRazao FROM geracao_sefip_parametros")))

                ' Emission control: the month already has a file.
                frm.btGerar.PerformClick()
                Assert.Contains(d.Mensagens, Function(m) m.Contains("Já existe Sefip emitida para a competência 03/2024"))
                Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM geracao_sefip")))
                frm.Close()
            End Using

            ' The list of issued files shows the generation and opens the generator.
            Using gerador As New AoAbrir(Of frmGfipGeracao)(Sub(f) f.Close())
                Dim lista As New frmGfipsEmitidas
                lista.Show()
                Assert.Equal(1, lista.lvGeracoes.Items.Count)
                Assert.Equal("03/2024", lista.lvGeracoes.Items(0).SubItems(1).Text)
                Assert.Equal("4.300,50", lista.lvGeracoes.Items(0).SubItems(4).Text)
                lista.btNovo.PerformClick()
                Assert.Equal(1, gerador.Vezes)
                lista.Close()
            End Using
        End Using
    End Sub

End Class

''' <summary>
''' Runs an action on each form of type T that the program opens (a modal dialog included) while a
''' test runs, once per form.
''' </summary>
Public Class AoAbrir(Of T As Form)
    Implements IDisposable

    Public Vezes As Integer
    Private ReadOnly acao As Action(Of T)
    Private ReadOnly vistos As New List(Of Form)
    Private WithEvents relogio As New Timer With {.Interval = 50}

    Public Sub New(ByVal acao As Action(Of T))
        Me.acao = acao
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is T AndAlso f.Visible AndAlso Not vistos.Contains(f) Then
                vistos.Add(f)
                Vezes += 1
                acao(CType(f, T))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
    End Sub

End Class

''' <summary>
''' Answers the program's file dialogs while a test runs: Mono draws them as forms of its own, so a
''' timer finds the dialog open, types the path into its file name box and presses Open/Save.
''' </summary>
Public Class ArquivoDialogo
    Implements IDisposable

    Private ReadOnly caminho As String
    Private WithEvents relogio As New Timer With {.Interval = 50}

    Public Sub New(ByVal caminho As String)
        Me.caminho = caminho
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        Const campos As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "DialogForm" Then
                Dim dialogo = TryCast(f.GetType().GetField("owner", campos).GetValue(f), FileDialog)
                If dialogo IsNot Nothing Then
                    CType(GetType(FileDialog).GetField("fileNameComboBox", campos).GetValue(dialogo), ComboBox).Text = caminho
                    CType(GetType(FileDialog).GetField("openSaveButton", campos).GetValue(dialogo), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
    End Sub

End Class
