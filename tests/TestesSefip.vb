Imports System.IO
Imports ClosedXML.Excel

''' <summary>SEFIP and DIRF files, SEFIP codes and the spreadsheet imports.</summary>
Public Class TestesSefip

    Private Shared Function PastaTemporaria() As String
        ' Each call makes a new folder named with a GUID in its 32-digit form without hyphens, so
        ' files with the same name from different tests never meet; the folders are left in place
        ' after the test.
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "folha_sefip_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Return pasta
    End Function

    ''' <summary>Writes an .xlsx with one sheet: row 1 is a header, then the rows given.</summary>
    Private Shared Function Planilha(ByVal aba As String, ByVal ParamArray linhas()() As Object) As String
        ' A fresh folder per call lets every spreadsheet be called planilha.xlsx.
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "planilha.xlsx")
        Using pasta As New XLWorkbook
            Dim ws = pasta.Worksheets.Add(aba)
            ' Only cell A1 of row 1 is written; data goes from row 2 (i + 2) and column 1 (j + 1)
            ' on.
            ws.Cell(1, 1).Value = "CABECALHO"
            For i As Integer = 0 To linhas.Length - 1
                For j As Integer = 0 To linhas(i).Length - 1
                    ' Nothing entries are skipped, which is how the tests get truly empty cells
                    ' rather than empty text; other values go through XLCellValue.FromObject, so
                    ' numbers and dates keep their cell types.
                    If linhas(i)(j) IsNot Nothing Then ws.Cell(i + 2, j + 1).Value = XLCellValue.FromObject(linhas(i)(j))
                Next
            Next
            pasta.SaveAs(arquivo)
        End Using
        Return arquivo
    End Function

    ''' <summary>
    ''' Answers the program's file dialog while a test runs: Mono draws it as a form of its own, so the
    ''' path is typed into its file name box and its Open/Save button pressed.
    ''' </summary>
    Private Shared Function ArquivoDialogo(ByVal caminho As String) As AoAbrir(Of Form)
        Const campos As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Return New AoAbrir(Of Form)(Sub(f)
                                        ' Any other form opened meanwhile is ignored; only the
                                        ' dialog form type named DialogForm is handled.
                                        If f.GetType().Name <> "DialogForm" Then Exit Sub
                                        ' The FileDialog behind the form is read from its private
                                        ' owner field and the path is set on it directly; setting
                                        ' DialogResult to OK then ends the dialog's modal loop as
                                        ' if its button had been pressed.
                                        Dim dialogo = CType(f.GetType().GetField("owner", campos).GetValue(f), FileDialog)
                                        dialogo.FileName = caminho
                                        f.DialogResult = DialogResult.OK
                                    End Sub)
    End Function

    Private Shared Sub EmpresaExemplo()
        Limpar("empresa")
        ' Company 1 is rebuilt with fixed data. The SEFIP records 00 and 10 and the DIRF RESPO and
        ' DECPJ lines are asserted against these exact values, such as CNPJ 12345678000190, CNAE
        ' 6201501 and FPAS 515.
        Exec("INSERT INTO empresa (id, razao_social, cnpj, cnpj_formatado, nomePessoaContato, cpfPessoaContato, dddFoneContato, foneContato, descricao_logradouro, numero, " &
             "descricao_bairro, cep, descricao_municipio, descricao_estado, cnae, rat, fpas) VALUES (1, 'Empresa Exemplo Ltda', '12345678000190', '12.345.678/0001-90', " &
             "'Maria Contato', '111.222.333-44', '11', '33334444', 'Rua das Flores', '100', 'Centro', '01001000', 'São Paulo', 'SP', '6201501', '2', '515')")
    End Sub

    <Fact>
    Public Sub GeraArquivoSefipRegistroARegistro()
        EmpresaExemplo()
        ' Every table the generation reads or writes is emptied, so the file holds only the rows
        ' inserted here and geracao_sefip ends with one row.
        Limpar("colaborador", "cbo", "folha", "folha_det", "decimoterceiro", "afastamento", "rescisao", "sefip", "rpa", "terceiro", "temp_sefip", "geracao_sefip", "geracao_sefip_parametros")
        ' Both employees have March 2024 payroll. A February payroll row and a February RPA must
        ' stay out of the file. Employee 1 has an open leave with sefip code P1, employee 2 is
        ' dismissed with motive 1, and the terceiro is paid by RPA in March.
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
             "INSERT INTO rescisao (id_colaborador, data_demissao, mtvDeslig) VALUES (2, '2024-03-20', '1')",
             "INSERT INTO terceiro (id, nome, pis_pasep, data_nascimento, id_cbo) VALUES (7, 'Carlos Autônomo', '10000000001', '1970-01-01', 1)",
             "INSERT INTO rpa (id_terceiro, ano_mes, base_inss, valor_inss) VALUES (7, 202403, 3000, 330), (7, 202402, 500, 55)")
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "sefip.re")

        Using d As New Dialogos(DialogResult.OK)
            ' The other-data dialog opened by btOutrosDados is answered by choosing the first
            ' entry and saving, which leaves varCodigoRazao at 1.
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

                ' One byte a character (Windows-1252), CR LF after each record.
                Dim linhas() As String = File.ReadAllLines(arquivo, System.Text.Encoding.GetEncoding(1252))
                ' Each record is 360 characters, so with one byte a character and two for CR LF
                ' the file length must be lines × 362. A multi-byte character or a missing line
                ' end would change it.
                Assert.All(linhas, Sub(l) Assert.Equal(360, l.Length))
                Assert.Equal(linhas.Length * 362, New FileInfo(arquivo).Length)
                Assert.All(linhas, Sub(l) Assert.EndsWith("*", l))
                ' The order is header, company, the three workers (two employees and the RPA
                ' terceiro, with the February RPA left out), the leave, the dismissal, then the
                ' trailer.
                Assert.Equal({"00", "10", "30", "30", "30", "32", "32", "90"}, linhas.Select(Function(l) l.Substring(0, 2)).ToArray())

                Assert.Equal("00" & Space(51) & "11" & "12345678000190" & "Empresa Exemplo Ltda".PadRight(30) & "Maria Contato".PadRight(20) &
                             "Rua das Flores 100".PadRight(50) & "Centro".PadRight(20) & "01001000" & "São Paulo".PadRight(20) & "SP" & "001133334444" &
                             "recursoshumanos@cooperativa.example".PadRight(60) & "202403" & "115" & "1" & " " & Space(8) & "1" & Space(8) & Space(7) &
                             "1" & "12345678000190" & Space(18) & "*", linhas(0))
                ' Record 10: company, salário família of the month in cents, RAT padded on the right.
                Assert.Equal("10" & "1" & "12345678000190" & New String("0"c, 36) & "Empresa Exemplo Ltda".PadRight(40), linhas(1).Substring(0, 93))
                ' The 59,82 of event 5 for employee 2 is the month's salário família, written as
                ' 000000000005982.
                Assert.Equal("N" & "6201501" & "N" & "20" & "0" & "1" & "515" & "4163" & "2100" & Space(5) & "000000000005982", linhas(1).Substring(205, 44))
                ' Records 30 come in PIS order: remuneration in cents, CBO as 0 + four digits, accents stripped;
                ' the terceiro paid by RPA is category 13, with no matrícula, admission, birth or option date.
                Assert.Equal("30" & "1" & "12345678000190" & Space(15) & "10000000001" & Space(8) & "13" & "Carlos Autonomo".PadRight(70) & Space(11 + 7 + 5 + 8 + 8) &
                             "04110" & "000000000300000", linhas(2).Substring(0, 182))
                ' Employee 2's record in full: matrícula 2 as 00000000002, CTPS and series,
                ' admission and birth as ddMMyyyy, and 1.800,00 as 180000 in cents.
                Assert.Equal("30" & "1" & "12345678000190" & Space(15) & "10987654321" & "02052018" & "01" & "Ana Souza".PadRight(70) & "00000000002" &
                             "7654321" & "00034" & "02052018" & "20011985" & "04110" & "000000000180000" & New String("0"c, 15) & "  " & "01" &
                             New String("0"c, 60) & Space(98) & "*", linhas(3))
                Assert.Equal("12345678901" & "15032020" & "01" & "Jose da Conceicao".PadRight(70), linhas(4).Substring(32, 91))
                ' Employee 1's FGTS base 2.500,50 appears twice as 250050; the February payroll
                ' row of 999,00 plays no part.
                Assert.Equal("04110" & "000000000250050" & New String("0"c, 15) & "  " & "01" & New String("0"c, 15) & "000000000250050",
                             linhas(4).Substring(162, 69))
                ' The employee's open leave, with the code of its sefip row, right after his record 30.
                Assert.Equal("32" & "1" & "12345678000190" & " " & Space(14) & "12345678901" & "15032020" & "01" & "Jose da Conceicao".PadRight(70) &
                             "P1" & "10032024" & " " & Space(225) & "*", linhas(5))
                ' The dismissal: motive 1 is movement H.
                Assert.Equal("32" & "1" & "12345678000190" & "0" & New String("0"c, 14) & "10987654321" & "02052018" & "01" & "Ana Souza".PadRight(70) &
                             "H " & "20032024" & " " & Space(225) & "*", linhas(6))
                ' The trailer is 90 followed by 51 nines and blanks up to the closing asterisk.
                Assert.Equal("90" & New String("9"c, 51) & Space(306) & "*", linhas(7))

                Assert.Equal("202403", Valor("SELECT competencia FROM geracao_sefip"))
                Assert.Equal("Folha Mensal", Valor("SELECT tipo_folha FROM geracao_sefip"))
                Assert.Equal(Format(Today, "yyyyMMdd"), Valor("SELECT data_emissao FROM geracao_sefip"))
                ' The total is 2.500,50 + 1.800,00 of payroll plus the 3.000,00 of the March RPA =
                ' 7.300,50, and FGTS is 200,04 + 144,00 = 344,04; the February rows count for
                ' neither.
                Assert.Equal(7300.5D, CDec(Valor("SELECT valor_total FROM geracao_sefip")))
                Assert.Equal(344.04D, CDec(Valor("SELECT valor_fgts FROM geracao_sefip")))
                Assert.Equal(1, CInt(Valor("SELECT CodigoRazao FROM geracao_sefip_parametros")))

                ' Emission control: the month already has a file.
                frm.btGerar.PerformClick()
                ' A second generation for 03/2024 is refused with a message and adds no row.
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
                ' The total is shown in pt-BR format, 7.300,50.
                Assert.Equal("7.300,50", lista.lvGeracoes.Items(0).SubItems(4).Text)
                lista.btNovo.PerformClick()
                Assert.Equal(1, gerador.Vezes)
                lista.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GeraArquivoSefipCentralizadoraComMaternidadeAposentadoriaEMovimentos()
        EmpresaExemplo()
        ' decimoterceiro_det is emptied here too because record 12 draws on it.
        Limpar("colaborador", "cbo", "folha", "folha_det", "decimoterceiro", "decimoterceiro_det", "afastamento", "rescisao", "sefip", "rpa", "terceiro", "temp_sefip", "geracao_sefip", "geracao_sefip_parametros")
        ' Employees 1 and 4 are on maternity leave in March, described by motive text and start
        ' and end dates rather than dataAfastamento. Employee 1's payroll has the 15-year special
        ' base flag. Employee 2 has two open leaves, and employees 2 and 3 are dismissed.
        Exec("INSERT INTO cbo (id, cbo, descricao) VALUES (1, '411005', 'Auxiliar de escritorio')",
             "INSERT INTO colaborador (id, nome, pis_pasep, data_admissao, data_nascimento, id_cbo, id_categoria) VALUES " &
             "(1, 'Ana Souza', '10987654321', '2018-05-02', '1985-01-20', 1, 1), (2, 'Bruno Lima', '12345678901', '2020-03-15', '1990-07-01', 1, 1), " &
             "(3, 'Carla Dias', '11122233344', '2019-01-10', '1992-02-02', 1, 1), (4, 'Daniela Reis', '11133355577', '2017-06-01', '1991-03-03', 1, 1)",
             "INSERT INTO folha (ano_mes, id_colaborador, valorBaseFgts) VALUES ('202403', 1, 1800.00), ('202403', 2, 2500.50)",
             "INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, tipo, vrBcCp15) VALUES (202403, 1, 1, 'Salário', 30, 1800.00, 'P', 1)",
             "INSERT INTO decimoterceiro_det (id_colaborador, ano, tipo, valor) VALUES (1, 2024, 'P', 1000.00), (4, 2024, 'P', 500.25)",
             "INSERT INTO sefip (id, codigo, descricao) VALUES (5, 'P1', 'Doença')",
             "INSERT INTO afastamento (id_colaborador, descricao_motivo, data_inicial, data_fim) VALUES " &
             "(1, 'Licença Maternidade', '2024-02-01', '2024-05-31'), (4, 'Licença Maternidade', '2024-01-15', '2024-04-30')",
             "INSERT INTO afastamento (id_colaborador, dataAfastamento, data_fim_afastamento, encerrar, id_sefip) VALUES (2, '2024-03-05', '2024-04-10', 0, 5), (2, '2024-03-20', '2024-04-20', 0, 9)",
             "INSERT INTO rescisao (id_colaborador, data_demissao, mtvDeslig) VALUES (2, '2024-03-28', '2'), (3, '2024-03-25', NULL)")
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "sefip.re")

        Using d As New Dialogos(DialogResult.OK)
            Using outros As New AoAbrir(Of frmGfipOutrosDados)(Sub(f)
                                                                   f.lvRazao.Items(0).Selected = True
                                                                   f.cmbCentralizaFGTS.SelectedIndex = 1
                                                                   f.txtAposent15Anos.Text = "100,00"
                                                                   f.btSalvar.PerformClick()
                                                               End Sub)
                Dim frm As New frmGfipGeracao
                frm.Show()
                frm.txtMesAno.Text = "032024"
                frm.txtDiretorio.Text = arquivo
                frm.btOutrosDados.PerformClick()
                frm.btGerar.PerformClick()
                frm.Close()
            End Using
        End Using

        ' Only employees 1 and 2 have payroll rows, so there are two records 30. They are followed
        ' by four records 32: employee 2's two leaves, then the two dismissals.
        Dim linhas() As String = File.ReadAllLines(arquivo, System.Text.Encoding.GetEncoding(1252))
        Assert.Equal({"00", "10", "12", "30", "30", "32", "32", "32", "32", "90"}, linhas.Select(Function(l) l.Substring(0, 2)).ToArray())
        ' "02 - Centralizadora" is centralization code 1.
        Assert.Equal("1", linhas(1).Substring(216, 1))
        ' Record 12: the deduction of both maternity leaves; no sports receipt, so no origin.
        Assert.Equal("000000000150025" & "000000000000000" & " ", linhas(2).Substring(53, 31))
        ' Occurrence 02 only for the worker whose payroll has the 15-year special base.
        Assert.Equal({"02", "01"}, {linhas(3).Substring(199, 2), linhas(4).Substring(199, 2)})
        ' Bruno's second leave has no sefip row, so no movement code; then the dismissals:
        ' Bruno's motive 2 is I1 with indemnity, Carla's missing motive gives neither.
        Assert.Equal({"P1", "  ", "I1", "  "}, linhas.Skip(5).Take(4).Select(Function(l) l.Substring(123, 2)).ToArray())
        ' Only the dismissal with motive 2 is marked S for indemnity; the one without motive
        ' leaves a blank.
        Assert.Equal({"S", " "}, {linhas(7).Substring(133, 1), linhas(8).Substring(133, 1)})
    End Sub

    <Fact>
    Public Sub GeraArquivoDirfDoAno()
        EmpresaExemplo()
        ' rel_irrf is the only source of the amounts; colaborador and terceiro supply the CPFs.
        Limpar("colaborador", "terceiro", "rel_irrf")
        ' Employee 1 has January and February payroll, a February vacation and a December 13th in
        ' 2023, plus a January 2024 row that must be left out. Employee 2 paid no tax, and
        ' terceiro 7 has one RPA in March.
        Exec("INSERT INTO colaborador (id, nome, cpf) VALUES (1, 'José da Conceição', '123.456.789-09'), (2, 'Sem Imposto', '98765432100')",
             "INSERT INTO terceiro (id, nome, cpf) VALUES (7, 'Carlos Autonomo', '11144477735')",
             "INSERT INTO rel_irrf (id_colaborador, nome, tipo, tipo_funcionario, data_pagamento, base_calculo, abatimentos, dependentes, valor) VALUES " &
             "(1, 'José da Conceição', 'Folha', 'C', '2023-01-05', 5000, 550, 189.59, 450.10), " &
             "(1, 'José da Conceição', 'Folha', 'C', '2023-02-06', 5000, 550, 189.59, 450.10), " &
             "(1, 'José da Conceição', 'Férias', 'C', '2023-02-20', 1000, 110, 0, 200), " &
             "(1, 'José da Conceição', '13º Salário', 'C', '2023-12-20', 5000, 550, 189.59, 400), " &
             "(1, 'José da Conceição', 'Folha', 'C', '2024-01-05', 5000, 550, 189.59, 450.10), " &
             "(2, 'Sem Imposto', 'Folha', 'C', '2023-01-05', 2000, 150, 0, 0), " &
             "(7, 'Carlos Autonomo', 'RPA', 'RPA', '2023-03-10', 3000, 330, 0, 100)")
        ' The file is read back at pasta & "DIRF2023.txt", so the folder is handed over with its
        ' separator at the end.
        Dim pasta As String = PastaTemporaria() & "/"

        Using d As New Dialogos(DialogResult.OK)
            Dim frm As New FrmGeracaoArquivoDirf
            frm.Show()
            ' Before any input the year box holds the previous calendar year.
            Assert.Equal(CStr(Year(Today) - 1), frm.txtMesAno.Text)
            frm.Diretorio = pasta
            frm.txtMesAno.Text = "2023"
            ' The layout identifier is typed in lower case and comes out upper case in the header.
            frm.txtIdentificadorLayout.Text = "ab12cd3"
            frm.btGerar.PerformClick()
            frm.Close()
        End Using

        ' Amounts are in cents without separators, and months with no value are empty. February
        ' adds payroll 5.000,00 and vacation 1.000,00 = 600000, deductions 550 + 110 = 66000 and
        ' tax 450,10 + 200,00 = 65010. The 13th column holds the December 13th-salary row. The
        ' employee with zero tax gets no BPFDEC, and the terceiro with no dependents gets no RTDP.
        Assert.Equal({"Dirf|2024|2023|N||AB12CD3|",
                      "RESPO|11122233344|Maria Contato|11|33334444||||",
                      "DECPJ|12345678000190|Empresa Exemplo Ltda|0|11122233344|N|N|N|N|N|N|N|N||",
                      "IDREC|0561|",
                      "BPFDEC|12345678909|Jose da Conceicao||N|N|",
                      "RTRT|" & meses("500000", "600000", "", "", "", "", "", "", "", "", "", "", "500000"),
                      "RTPO|" & meses("55000", "66000", "", "", "", "", "", "", "", "", "", "", "55000"),
                      "RTDP|" & meses("18959", "18959", "", "", "", "", "", "", "", "", "", "", "18959"),
                      "RTIRF|" & meses("45010", "65010", "", "", "", "", "", "", "", "", "", "", "40000"),
                      "IDREC|0588|",
                      "BPFDEC|11144477735|Carlos Autonomo||N|N|",
                      "RTRT|" & meses("", "", "300000", "", "", "", "", "", "", "", "", "", ""),
                      "RTPO|" & meses("", "", "33000", "", "", "", "", "", "", "", "", "", ""),
                      "RTIRF|" & meses("", "", "10000", "", "", "", "", "", "", "", "", "", ""),
                      "FIMDirf|"}, File.ReadAllLines(pasta & "DIRF2023.txt"))
    End Sub

    ''' <summary>Thirteen DIRF values (January to December, then the 13th salary), each followed by "|".</summary>
    Private Shared Function Meses(ByVal ParamArray v() As String) As String
        ' Joining thirteen values gives twelve pipes between them and one more at the end, so an
        ' empty month still keeps its place: Meses("a", "", ...) starts "a||".
        Return String.Join("|", v) & "|"
    End Function

    <Fact>
    Public Sub DirfRecusaRetificadoraSemRecibo()
        Dim pasta As String = PastaTemporaria() & "/"
        Using d As New Dialogos(DialogResult.OK)
            Dim frm As New FrmGeracaoArquivoDirf
            frm.Show()
            frm.Diretorio = pasta
            frm.txtIdentificadorLayout.Text = "AB12CD3"
            ' With retificadora chosen and no receipt number, generating stops with a message and
            ' no file for the default year, the previous one, is written.
            frm.rbRetificadoraSim.Checked = True
            frm.btGerar.PerformClick()
            frm.Close()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Número do recibo é obrigatório"))
        End Using
        Assert.False(File.Exists(pasta & "DIRF" & (Year(Today) - 1) & ".txt"))
    End Sub

    <Fact>
    Public Sub DirfMostraTabelaDoImpostoDoAno()
        Limpar("irpf", "irpf_detalhe", "salario_minimo")
        ' The tables are named by month and year. For 2023 the form shows the last one of that
        ' year, 052023: its band 1 ends at 2112, while table 012023 ends at 1903.98 and the 2022
        ' table is ignored.
        Exec("INSERT INTO irpf (id, descricao, deducao_dep) VALUES (1, '012022', 180), (2, '012023', 189.59), (3, '052023', 189.59)",
             "INSERT INTO irpf_detalhe (id, id_irpf, descricao, faixa_inicial, faixa_final, percentual, valor_deduzir) VALUES " &
             "(1, 3, 'Isento', 0, 2112, 0, 0), (3, 3, 'Faixa 3', 2826.66, 3751.05, 15, 370.40), (2, 3, 'Faixa 2', 2112.01, 2826.65, 7.5, 158.40), " &
             "(1, 2, 'Isento', 0, 1903.98, 0, 0)",
             "INSERT INTO salario_minimo (ano_mes, valor) VALUES (202301, 1302), (202305, 1320), (202401, 1412)")
        Dim frm As New FrmGeracaoArquivoDirf
        frm.Show()
        frm.txtMesAno.Text = "2023"
        frm.btPesquisar.PerformClick()
        Assert.True(frm.tcPrincipal.Visible)
        Assert.Equal("189,59", frm.txtDeducaoDependente.Text)
        ' The exemption limit is the upper bound of band 1 of that table, 2.112,00.
        Assert.Equal("2.112,00", frm.txtLimiteIsencao.Text)
        Assert.Equal("1.320,00", frm.txtSalarioMinimo.Text)
        Assert.Equal({"2.112,01", "2.826,65", "7,50", "158,40"}, {frm.txtInicio2.Text, frm.txtFim2.Text, frm.txtPercentual2.Text, frm.txtDeducao2.Text})
        Assert.Equal("15,00", frm.txtPercentual3.Text)
        ' Only three bands exist, so the fourth slot stays empty.
        Assert.Equal("", frm.txtInicio4.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ImportaCodigosSefipComCodigosEmTexto()
        Limpar("sefip")
        Exec("INSERT INTO sefip (id, codigo, descricao) VALUES (99, 'XX', 'Antigo')")
        Dim arquivo As String = Path.Combine(PastaTemporaria(), "sefip.txt")
        ' Each line is a 4-digit id, a 2-character code and the description from the 11th
        ' character. The blank line ends the import, so the third line is never read.
        File.WriteAllText(arquivo, "0001I1    Dispensa com justa causa" & vbCrLf & "0002Z5    Retorno de afastamento" & vbCrLf & vbCrLf & "0003H     Depois da linha em branco" & vbCrLf)

        Dim frm As New frmSefip
        Using d As New Dialogos(DialogResult.OK), a = ArquivoDialogo(arquivo)
            frm.Show()
            frm.btImportar.PerformClick()
        End Using
        frm.Close()

        ' The old row 99 is gone and only the two lines before the blank remain, with ids 1 and 2
        ' taken from the file.
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM sefip")))
        Assert.Equal("I1", Valor("SELECT codigo FROM sefip WHERE id = 1"))
        Assert.Equal("Z5", Valor("SELECT codigo FROM sefip WHERE id = 2"))
        Assert.Equal("Retorno de afastamento", Valor("SELECT descricao FROM sefip WHERE id = 2"))
    End Sub

    <Fact>
    Public Sub CadastroSefipSalvaLocalizaEExclui()
        Limpar("sefip")
        Exec("INSERT INTO sefip (id, codigo, descricao) VALUES (1, 'I1', 'Dispensa')")
        Using d As New Dialogos(DialogResult.Yes)
            Dim frm As New frmSefip
            frm.Show()
            frm.txtCodigo.Text = "2"
            frm.txtCodigoSefip.Text = "I1"
            frm.txtDescricao.Text = "Repetido"
            frm.btSalvar.PerformClick()
            ' Code I1 already belongs to row 1, so saving row 2 with it is refused with a message.
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Código SEFIP já existe"))
            frm.txtCodigoSefip.Text = "Z5 "
            frm.txtDescricao.Text = "Retorno"
            frm.btSalvar.PerformClick()
            ' The trailing space of "Z5 " is trimmed before saving, and the key is shown padded to
            ' five digits.
            Assert.Equal("Z5", Valor("SELECT codigo FROM sefip WHERE id = 2"))
            Assert.Equal("00002", frm.txtCodigoPrincipal.Text)

            ' Novo clears the form and Localizar(1) loads the existing row; saving then updates it
            ' instead of adding one, and Excluir deletes it.
            frm.btNovo.PerformClick()
            frm.Localizar(1)
            Assert.Equal("I1", frm.txtCodigoSefip.Text)
            frm.txtDescricao.Text = "Dispensa sem justa causa"
            frm.btSalvar.PerformClick()
            Assert.Equal("Dispensa sem justa causa", Valor("SELECT descricao FROM sefip WHERE id = 1"))
            frm.btExcluir.PerformClick()
            frm.Close()
        End Using
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM sefip WHERE id = 1")))
    End Sub

    <Fact>
    Public Sub PribeniaImportaColaboradoresAteALinhaSemCodigo()
        Limpar("colaborador")
        ' Row 3 has no code in column 1, so the import stops there and the row with 503 after it
        ' is never read.
        Dim arquivo As String = Planilha("FUNCIONARIO",
                                         {501, " Maria Teste ", New Date(2019, 2, 1), "Casado(a) ", "123.456.789-09", "MG-12.345", New Date(1985, 11, 30)},
                                         {Nothing, "Sem código"},
                                         {503, "Depois da linha vazia", New Date(2020, 1, 1), "Solteiro(a)", "1", "2", New Date(1990, 1, 1)})
        Dim frm As New FrmImportacaoPribenia
        Using d As New Dialogos(DialogResult.OK), a = ArquivoDialogo(arquivo)
            frm.Show()
            frm.MenuColaborador.PerformClick()
        End Using
        frm.Close()

        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM colaborador")))
        ' Leading and trailing spaces of the name and of the civil status are removed, ano_chegada
        ' is the admission year, and CPF and RG keep their punctuation.
        Assert.Equal("Maria Teste|2019-02-01|2019|1985-11-30|Casado(a)|123.456.789-09|MG-12.345",
                     Valor("SELECT CONCAT_WS('|', nome, data_admissao, ano_chegada, data_nascimento, estado_civil, cpf, rg) FROM colaborador WHERE id = 501"))
    End Sub

    <Fact>
    Public Sub PribeniaImportaTerceirosComDatasECelulasVazias()
        Limpar("autonomo")
        ' Row 701 has no salary, education or CBO.
        Dim arquivo As String = Planilha("FUNCIONARIO",
                                         {701, "Ana Terceira", "111", New Date(1985, 11, 30), "RG1", "SSP", 1, 0, Nothing, Nothing, "CT1", "001", Nothing, New Date(2021, 8, 3), "F", 1, "123", ""},
                                         {702, "Bruno Terceiro", "222", New Date(1990, 1, 2), "RG2", "SSP", 1, 0, 7, 2124, "CT2", "002", 1500.5, New Date(2022, 3, 4), "M", 1, "456", "Analista"})
        Dim frm As New FrmImportacaoPribenia
        Using d As New Dialogos(DialogResult.OK), a = ArquivoDialogo(arquivo)
            frm.Show()
            frm.menuTerceiros.PerformClick()
        End Using
        frm.Close()

        ' CONCAT_WS skips NULL values, so 701's empty cells stay NULL and its string has only
        ' three parts. 702 carries education 7, CBO 2124 and the salary 1500.5 stored with two
        ' decimals.
        Assert.Equal({"701|1985-11-30|2021-08-03", "702|1990-01-02|2022-03-04|7|2124|1500.50"},
                     Enumerable.Range(701, 2).Select(Function(id) CStr(Valor("SELECT CONCAT_WS('|', id, data_nascimento, data_admissao, id_grau_instrucao, id_cbo, salario_base) FROM autonomo WHERE id = " & id))).ToArray())
    End Sub

    <Fact>
    Public Sub MelvodexImportaColaborador()
        Limpar("colaborador", "tipologradouro", "bsmunicipio", "cbo")
        ' Lookup rows for the import: street-type abbreviation R is id 4, the municipality row for
        ' code 3550308, and a CBO whose description matches the spreadsheet cell.
        Exec("INSERT INTO tipologradouro (id, sigla) VALUES (4, 'R')",
             "INSERT INTO bsmunicipio (codIBGE, nome, codIBGE_Estado) VALUES (3550308, 'São Paulo', 35)",
             "INSERT INTO cbo (id, cbo, descricao) VALUES (9, '411005', 'Auxiliar de escritorio')")
        Dim arquivo As String = Planilha("FUNCIONARIO",
                                         {601, "Pedro Alves ", New Date(1992, 4, 7), "RG1", "123.456.789-09", "120.12345.67-8", "R", "Rua Um", "10", "Centro",
                                          3550308, "01001000", Nothing, Nothing, "pedro@exemplo.com", New Date(2021, 8, 3), "765", "001", "Auxiliar de escritorio"})
        ImportarMelvodex(arquivo, Sub(f) f.ToolStripButton2.PerformClick())

        ' The CPF loses its punctuation while the PIS keeps only its hyphen. R becomes street type
        ' 4, the municipality code gives the state and the municipality name, and the CBO is found
        ' by its description, id 9.
        Assert.Equal("Pedro Alves|1992-04-07|2021-08-03|2021|12345678909|1201234567-8|4|SP|São Paulo|9",
                     Valor("SELECT CONCAT_WS('|', nome, data_nascimento, data_admissao, ano_chegada, cpf, pis_pasep, codTipoLogradouro, descricao_estado, " &
                           "descricao_municipio, id_cbo) FROM colaborador WHERE id = 601"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaEventosPorColaborador()
        Limpar("colaborador_evento")
        ' After the first cell, the cells line up with the asserted fields in the same order:
        ' collaborator, event, quantity, fixed flag, month, value, calculation kind, type,
        ' description and base.
        Dim arquivo As String = Planilha("EVENTO", {1, 601, 40, 10, 0, "202403", 70, "P", "P", "Hora extra 70%", "Horas", "N"})
        ImportarMelvodex(arquivo, Sub(f) f.ToolStripButton6.PerformClick())

        Assert.Equal("601|40|10|0|202403|70|P|P|Hora extra 70%|Horas",
                     Valor("SELECT CONCAT_WS('|', id_colaborador, id_evento, quantidade, fixo, ano_mes, valor, tipo_calculo, tipo, descricao, base_calculo) FROM colaborador_evento"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaAdiantamentoComQuantidadeEValor()
        Limpar("folha_adiantamento_det")
        ' Quantity 15 and value 1200.5 are stored, the value as 1200.50, and the month is kept
        ' both as 202403 and as the text 03/2024.
        Dim arquivo As String = Planilha("ADIANTAMENTO_DET", {601, 202403, 9, 1, "Adiantamento", 15, 1200.5, "P", "03/2024", 1200.5, 1})
        ImportarMelvodex(arquivo, Sub(f) f.ToolStripButton8.PerformClick())

        Assert.Equal("601|202403|9|1|15|1200.50|03/2024",
                     Valor("SELECT CONCAT_WS('|', id_colaborador, ano_mes, id_adiantamento, id_evento, quantidade, valor, mes_ano_formatado) FROM folha_adiantamento_det"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaAdiantamentoDeNomeComApostrofo()
        Limpar("folha_adiantamento")
        ' A name with an apostrophe has to reach the database unchanged, so the import's own SQL
        ' must cope with the quote.
        Dim arquivo As String = Planilha("ADIANTAMENTO", {7, 202403, 601, "Joana D'Ávila", "123.456.789-09", 9, "Auxiliar de escritorio"})
        ImportarMelvodex(arquivo, Sub(f) f.btnFolhaDetalhe.PerformClick())

        Assert.Equal("7|202403|601|Joana D'Ávila|123.456.789-09|9|Auxiliar de escritorio",
                     Valor("SELECT CONCAT_WS('|', id, ano_mes, id_colaborador, nome, cpf, id_cbo, descricao_cbo) FROM folha_adiantamento"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaFolhaDeNomeComApostrofo()
        Limpar("folha")
        ' Same apostrophe case for the payroll header, with the payment date kept as given.
        Dim arquivo As String = Planilha("FOLHA", {"202403", 601, "Joana D'Ávila", "123.456.789-09", "MG-12.345", 9, "Auxiliar de escritorio", "2024-04-05"})
        ImportarMelvodex(arquivo, Sub(f) f.btFolha.PerformClick())

        Assert.Equal("202403|601|Joana D'Ávila|123.456.789-09|MG-12.345|9|2024-04-05|Auxiliar de escritorio",
                     Valor("SELECT CONCAT_WS('|', ano_mes, id_colaborador, nome, cpf, rg, id_cbo, dtPagto, descricao_cbo) FROM folha"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaDecimoTerceiroDeNomeComApostrofo()
        Limpar("decimoterceiro")
        ' Same apostrophe case for the 13th salary; 1250.5 comes back as 1250.50.
        Dim arquivo As String = Planilha("DECIMO_TERCEIRO", {2023, 601, 1, "Joana D'Ávila", "123.456.789-09", "MG-12.345", 9, "Auxiliar de escritorio", 202311,
                                                              1250.5, 2500, 2500, 2300, 200, 200, 0, 2500})
        ImportarMelvodex(arquivo, Sub(f) f.bt13.PerformClick())

        Assert.Equal("2023|601|1|Joana D'Ávila|202311|1250.50|2500.00",
                     Valor("SELECT CONCAT_WS('|', ano, id_colaborador, parcela, nome, ano_mes, valorSalarioReceber, valor_salario_base) FROM decimoterceiro"))
    End Sub

    <Fact>
    Public Sub MelvodexImportaEventosDeDescricaoComApostrofo()
        Limpar("folha_adiantamento_det", "folha_det", "decimoterceiro_det")
        ' The same description with an apostrophe goes through three different importers, each
        ' into its own table.
        ImportarMelvodex(Planilha("ADIANTAMENTO_DET", {601, 202403, 9, 952, "Prêmio d'Ouro", 1, 250, "P", "03/2024", 250, 1}), Sub(f) f.ToolStripButton8.PerformClick())
        ImportarMelvodex(Planilha("FOLHA_DET", {202403, 601, 952, "Prêmio d'Ouro", 1, 250, "P", "Salário Base", "V", "EF", "03/2024", "2024-04-05"}), Sub(f) f.btFolhaDet.PerformClick())
        ImportarMelvodex(Planilha("DECIMO_TERCEIRO_DET", {2023, 601, 1, 952, 1, 250, "P", "Prêmio d'Ouro", 1, 1, 1, "Salário Base", "V", "EF", 0, 2500, 202311}), Sub(f) f.bt13det.PerformClick())

        Assert.Equal({"Prêmio d'Ouro", "Prêmio d'Ouro", "Prêmio d'Ouro"},
                     {"folha_adiantamento_det", "folha_det", "decimoterceiro_det"}.Select(Function(t) CStr(Valor("SELECT descricao FROM " & t & " WHERE id_evento = 952"))).ToArray())
    End Sub

    ''' <summary>Opens the MELVODEX import, chooses the spreadsheet through its button and answers its messages.</summary>
    Private Shared Sub ImportarMelvodex(ByVal arquivo As String, ByVal clicar As Action(Of FrmImportcaoMELVODEX))
        Dim frm As New FrmImportcaoMELVODEX
        ' Both helpers are disposed before frm.Close, so the hidden file dialog form is disposed
        ' while the import form that owns it is still open.
        Using d As New Dialogos(DialogResult.OK), a = ArquivoDialogo(arquivo)
            frm.Show()
            clicar(frm)
        End Using
        frm.Close()
    End Sub

    Private Shared Function ImportarEventos(ByVal arquivo As String) As FrmImportacaoEventos
        Dim frm As New FrmImportacaoEventos
        frm.Show()
        ' The file dialog is answered only around btEventos, which loads the spreadsheet into the
        ' list; btEfetivar then saves, and the closed form is returned so the caller can still
        ' read its month and list.
        Using a = ArquivoDialogo(arquivo)
            frm.btEventos.PerformClick()
        End Using
        frm.btEfetivar.PerformClick()
        frm.Close()
        Return frm
    End Function

    <Fact>
    Public Sub ImportaEventosDaFolhaNaCompetenciaAberta()
        Limpar("fechamento_competencia", "colaborador_evento")
        ' February 2024 is closed and March open, so the import works on 032024. The March row of
        ' event 40 is replaced, while the February one must stay.
        Exec("INSERT INTO fechamento_competencia (mes, ano, fechado) VALUES ('02', '2024', 1), ('03', '2024', 0)",
             "INSERT INTO colaborador_evento (id_colaborador, id_evento, quantidade, valor, ano_mes) VALUES (601, 40, 99, 99, '202403'), (601, 40, 7, 70, '202402')")
        ' After the id and name, each cell is one event: 5, empty, 3,5 and 250,75 give three
        ' events, and the empty cell gives none.
        Dim arquivo As String = Planilha("EVENTOS", {601, "Fulano", 5, Nothing, 3.5, 250.75})
        Using d As New Dialogos(DialogResult.OK)
            Dim frm = ImportarEventos(arquivo)
            Assert.Equal("032024", frm.txtMesAno.Text)
            Assert.Equal(3, frm.lvEventos.Items.Count)
        End Using

        ' The value 250,75 is stored under calculation kind V with quantity 1, while the hour
        ' events keep their quantities; descriptions, types and bases come from the event
        ' definitions.
        Assert.Equal({"40|Hora Extra 70%|5|70|P|0|P|Horas", "8|Adicional Noturno 20%|3.5|20|P|0|P|Horas", "80|Convênio Médico|1|250.75|V|0|D|Salário Base"},
                     LinhasEventos("SELECT CONCAT_WS('|', id_evento, descricao, quantidade, valor, tipo_calculo, fixo, tipo, base_calculo) FROM colaborador_evento " &
                                   "WHERE ano_mes = '202403' ORDER BY id"))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM colaborador_evento WHERE ano_mes = '202402'")))
    End Sub

    <Fact>
    Public Sub ImportacaoDeEventosComCodigoInvalidoNaoGravaNada()
        Limpar("fechamento_competencia", "colaborador_evento")
        Exec("INSERT INTO fechamento_competencia (mes, ano, fechado) VALUES ('03', '2024', 0)",
             "INSERT INTO colaborador_evento (id_colaborador, id_evento, quantidade, valor, ano_mes) VALUES (601, 40, 99, 99, '202403')")
        ' The second row's code X12 is not a number, so the whole import fails with a message.
        Dim arquivo As String = Planilha("EVENTOS", {601, "Fulano", 5}, {"X12", "Código errado", 2})
        Using d As New Dialogos(DialogResult.OK)
            ImportarEventos(arquivo)
            Assert.Contains(d.Mensagens, Function(m) m.Contains("Problemas ao processar os eventos."))
        End Using

        ' Only the row present before the import remains, so nothing of the valid first row was
        ' written either.
        Assert.Equal({"601|40|99"}, LinhasEventos("SELECT CONCAT_WS('|', id_colaborador, id_evento, quantidade) FROM colaborador_evento"))
    End Sub

    Private Shared Function LinhasEventos(ByVal sql As String) As String()
        Dim rs As ADODB.Recordset = Nothing
        ' The query must succeed; the first column of each result row is returned as text, in the
        ' order the SQL gives.
        Assert.True(classMySQL.Consultar(sql, rs))
        Return rs.Table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
    End Function

End Class

''' <summary>
''' Runs an action on each form of type T that the program opens (a modal dialog included) while a
''' test runs, once per form.
''' </summary>
Public Class AoAbrir(Of T As Form)
    Implements IDisposable

    ''' <summary>
    ''' Counts the forms handled, so a test can tell how often a form appeared.
    ''' </summary>
    Public Vezes As Integer
    Private ReadOnly acao As Action(Of T)
    ''' <summary>
    ''' Forms already handled; a form stays here after closing, so the same instance is never
    ''' handled twice.
    ''' </summary>
    Private ReadOnly vistos As New List(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread through the message loop, and that loop keeps
    ''' running while a modal dialog is shown. So the action can reach a dialog whose ShowDialog has
    ''' not returned yet; 50 ms is the polling interval.
    ''' </summary>
    Private WithEvents relogio As New Timer With {.Interval = 50}

    Public Sub New(ByVal acao As Action(Of T))
        Me.acao = acao
        ' Polling starts at construction, so the object must exist before the code that opens the
        ' form runs.
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        ' OpenForms is copied with ToList because the action may open or close forms while the
        ' loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Only visible forms count, so a form that is created but not yet shown is picked up
            ' on a later tick.
            If TypeOf f Is T AndAlso f.Visible AndAlso Not vistos.Contains(f) Then
                ' The form is recorded before the action runs, so a tick inside a nested modal
                ' loop started by the action cannot run it a second time.
                vistos.Add(f)
                Vezes += 1
                acao(CType(f, T))
            End If
        Next
    End Sub

    ''' <summary>Also disposes the handled forms left hidden (such as a file dialog), while their owner is alive.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped first so no late tick handles a form during disposal; forms still
        ' visible are left to their owners.
        relogio.Stop()
        For Each f As Form In vistos
            If Not f.IsDisposed AndAlso Not f.Visible Then f.Dispose()
        Next
    End Sub

End Class
