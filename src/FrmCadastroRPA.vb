' Windows form that records payments to outside contractors in table rpa for the open period,
' computes their INSS and IRRF withholding, and prints a receipt from a Crystal Reports file. On
' load the open period goes into txtMesAnoReferencia as MMYYYY, which each query turns into the
' integer YYYYMM, and the grid lists that period's rpa rows. Choosing a contractor through
' Localizar reloads the grid for that contractor, fills valorBaseIR and valorDescontoIR, and, when
' a period is loaded, enables the input boxes. calcular then runs as those boxes are left or Enter
' is pressed, and writes its results back into the form. Salvar writes the rpa row and its
' matching rel_irrf row in one MySQL transaction, and Excluir removes both. txtCodigoPrincipal,
' set only by double-clicking a grid row, decides between update and insert.
Imports System.IO
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Apoio.UI


Public Class FrmCadastroRPA
    ''' <summary>
    ''' Sum of valor_bruto minus valor_inss over this contractor's payments already saved in the period.
    ''' LocalizarAtuais fills it and calcular adds it to the new base, so tax is worked out on the
    ''' month's combined base.
    ''' </summary>
    Private valorBaseIR As Double
    ''' <summary>
    ''' Sum of valor_irrf over the same saved payments that make up valorBaseIR, rebuilt by
    ''' LocalizarAtuais. calcular subtracts it from the tax on the combined base, so the new payment
    ''' carries only what was not yet withheld. With no contractor selected it stays 0.
    ''' </summary>
    Private valorDescontoIR As Double
    ''' <summary>
    ''' Set when the rel_irrf write fails and the transaction was rolled back, so Salvar keeps the form.
    ''' </summary>
    Private falhaRelIRPF As Boolean

#Region " PESQUISA TERCEIRO PADRÃO "

    Private Sub btPesqColaborador_Click(sender As Object, e As EventArgs) Handles btPesqColaborador.Click
        Pesquisar()
    End Sub
    Private Sub btLimparColaborador_Click(sender As Object, e As EventArgs) Handles btLimparColaborador.Click
        limparCampos()
    End Sub

    ''' <summary>
    ''' Opens the shared search window over table terceiro. The window is non-modal and owned by
    ''' this form, and it gets this form plus the method name "Localizar". Localizar is Public and
    ''' takes a numeric id, which fits that name. The column lists come from terceiroPesqP6,
    ''' terceiroPesqP7 and terceiroPesqP8.
    ''' </summary>
    Private Sub Pesquisar()
        Dim i As New Apoio.UI.frmPesquisaSimples
        i.p1FormOrigem = Me
        i.p2MetodoOrigem = "Localizar"
        i.p5OrdemListagem = "`id`,`nome`"
        i.p3Tabela = "terceiro"
        i.p6Colunas = terceiroPesqP6
        i.p7ColunasLista = terceiroPesqP7
        i.p8ColunasFiltro = terceiroPesqP8
        i.Show(Me)
    End Sub

    ''' <summary>
    ''' Loads one contractor by id into the code and name boxes. LocalizarAtuais runs again only
    ''' when a period is already loaded. Because txtCodigoColaborador is now set, it filters the
    ''' grid to this contractor and rebuilds valorBaseIR and valorDescontoIR before the inputs are
    ''' enabled. Without a period the inputs stay disabled, and an id with no row leaves the form as
    ''' it was.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim sql As String
        Dim Rs As New ADODB.Recordset
        Dim querch As New ADODB.Recordset
        sql = "SELECT id, nome FROM terceiro WHERE id = " & id & " "
        If classMySQL.Consultar(sql, Rs, True, True) Then
            If Rs.RecordCount > 0 Then
                txtNome.Text = Rs.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = Rs.Fields("id").Value.ToString()
                If txtMesAnoReferencia.Text.Length > 0 Then
                    LocalizarAtuais()
                    txtValorBruto.Enabled = True
                    txtValorISS.Enabled = True
                    txtValorDescontos.Enabled = True
                    txtNumeroDependente.Enabled = True
                    txtServico.Enabled = True
                    txtDataPagamento.Enabled = True
                End If
            End If
            Rs.Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Order matters here. The period must be in txtMesAnoReferencia before the grid loads, and
    ''' limparCampos does not touch that box. No contractor is chosen yet, so LocalizarAtuais lists
    ''' every rpa row of the period and leaves both tax totals at 0.
    ''' </summary>
    Private Sub FrmCadastroRPA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        carregarAnoMesAberto()
        limparCampos()
        If txtMesAnoReferencia.Text.Length > 0 Then
            LocalizarAtuais()
        End If
    End Sub

    ''' <summary>
    ''' Reads the first fechamento_competencia row whose fechado is 0 or NULL and writes mes
    ''' followed by ano into txtMesAnoReferencia. Later code slices that text as two month
    ''' characters and then four year characters, so it expects the MMYYYY shape. If there is no
    ''' open row, or the query fails, a warning is shown and the box stays empty. That blocks
    ''' loading the grid, enabling the inputs and passing VerificarCampos.
    ''' </summary>
    Private Sub carregarAnoMesAberto()
        Try
            Dim dataAtual As DateTime = DateTime.Now
            Dim sql As String = String.Empty
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim mes As String = String.Empty
            Dim ano As String = String.Empty

            sql = "Select * from fechamento_competencia where ifnull(fechado,0)=0 "
            If classMySQL.Consultar(sql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    ' RecordCount and EOF are both checked. Each of the three failure branches
                    ' shows the same message and leaves the period empty.
                    If Not rs.EOF Then
                        mes = IIf(IsDBNull(rs.Fields("mes").Value), "", rs.Fields("mes").Value)
                        ano = IIf(IsDBNull(rs.Fields("ano").Value), "", rs.Fields("ano").Value)

                        txtMesAnoReferencia.Text = mes & ano
                    Else
                        MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                        Exit Sub
                    End If
                Else
                    MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                    Exit Sub
                End If
            Else
                MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception while reading the period is shown in a message box, and the form still
            ' opens with an empty period.
            System.Windows.Forms.MessageBox.Show(ex.Message, "Erro", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the entry fields to an empty payment. Gross, ISS and discounts go back to "0,00" in
    ''' comma-decimal text, the computed boxes are emptied and cod_receita returns to 0588. Every
    ''' input box is disabled until Localizar or a grid double-click enables it again.
    ''' txtMesAnoReferencia and the grid are left alone, so the current period survives Novo, Salvar
    ''' and Excluir.
    ''' </summary>
    Private Sub limparCampos()
        txtNome.Text = ""
        txtCodigoColaborador.Text = ""
        txtValorBruto.Text = "0,00"
        txtValorISS.Text = "0,00"
        txtValorDescontos.Text = "0,00"
        txtServico.Text = ""
        txtBaseINSS.Text = ""
        txtBaseIRRF.Text = ""
        txtValorINSS.Text = ""
        txtValorIRRF.Text = ""
        txtDeducao.Text = ""
        txtFaixa.Text = ""
        txtValorLiquido.Text = ""
        txtCodReceita.Text = "0588"

        txtValorBruto.Enabled = False
        txtValorISS.Enabled = False
        txtValorDescontos.Enabled = False
        txtNumeroDependente.Enabled = False
        txtServico.Enabled = False
        txtDataPagamento.Enabled = False
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the current period's rpa rows. When txtCodigoColaborador holds a
    ''' code, it narrows them to that contractor and totals that contractor's earlier base and
    ''' withheld tax for calcular.
    ''' </summary>
    Private Sub LocalizarAtuais()
        Dim lista As ListViewItem = New ListViewItem
        Dim sql As String
        Dim Rs As New ADODB.Recordset

        ' Reorders MMYYYY into the YYYYMM number stored in ano_mes. The text 03 followed by a
        ' four-digit year Y becomes Y*100+3.
        Dim anoMes As Integer = CStr(Strings.Mid(txtMesAnoReferencia.Text, 3, 4) & Strings.Mid(txtMesAnoReferencia.Text, 1, 2))

        sql = "SELECT * "
        sql &= "FROM rpa "
        sql &= "WHERE ano_mes = " & anoMes & " "

        If txtCodigoColaborador.Text <> "" Then
            sql &= " AND id_terceiro = " & CLng(Val(txtCodigoColaborador.Text))
        End If

        ' Totals are zeroed before the query. Values from a previously chosen contractor therefore
        ' never reach calcular, even when the query fails or returns no rows.
        valorBaseIR = 0
        valorDescontoIR = 0

        dgvBloco1.Rows.Clear()
        If classMySQL.Consultar(sql, Rs, True, True) Then
            Do While Not Rs.EOF
                ' This cell order is what dgvBloco1_DoubleClick and btImprimir_Click depend on
                ' when they read cells back by index. Cell 0 is the rpa id, 1 the contractor id, 4
                ' to 15 the amounts as Standard-formatted text, 16 cod_receita, 17 the payment
                ' date and 18 obs. Adding or moving a column means changing those indexes too.
                dgvBloco1.Rows.Add(Rs.Fields("id").Value, _
                                   Rs.Fields("id_terceiro").Value, _
                                   Rs.Fields("nome").Value, _
                                   Rs.Fields("mes_ano").Value, _
                                   Format(Rs.Fields("valor_bruto").Value, "Standard"), _
                                   Format(Rs.Fields("valor_iss").Value, "Standard"), _
                                   Format(Rs.Fields("descontos").Value, "Standard"), _
                                   Format(Rs.Fields("base_inss").Value, "Standard"), _
                                   Format(Rs.Fields("base_irrf").Value, "Standard"), _
                                   Format(Rs.Fields("valor_inss").Value, "Standard"), _
                                   Format(Rs.Fields("valor_irrf").Value, "Standard"), _
                                   Format(Rs.Fields("deducao").Value, "Standard"), _
                                   Format(Rs.Fields("faixa").Value, "Standard"), _
                                   Rs.Fields("dependente").Value, _
                                   Format(Rs.Fields("valor_dependente").Value, "Standard"), _
                                   Format(Rs.Fields("valor_liquido").Value, "Standard"), _
                                   Rs.Fields("cod_receita").Value, _
                                   Format(Rs.Fields("data_pagamento").Value, "dd/MM/yyyy"), _
                                   Rs.Fields("obs").Value)

                ' Totals build up only for a single contractor, so an unfiltered list never puts
                ' several people's payments into one tax base. A saved row with gross 3000 and
                ' INSS 330 adds 2670 to valorBaseIR.
                If txtCodigoColaborador.Text <> "" Then

                    valorBaseIR += Rs.Fields("valor_bruto").Value - Rs.Fields("valor_inss").Value
                    valorDescontoIR += Rs.Fields("valor_irrf").Value

                End If
                Rs.MoveNext()
            Loop

            ' Column styles are applied after the rows are added, and only when the query
            ' succeeded. Column 2 (name) and column 18 (obs) keep the default alignment.
            dgvBloco1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter 'cod
            dgvBloco1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'matricula
            dgvBloco1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'mes/ano
            dgvBloco1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Valor bruto
            dgvBloco1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Valor ISS
            dgvBloco1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'descontos
            dgvBloco1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'base inss
            dgvBloco1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'base irrf
            dgvBloco1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'valor inss
            dgvBloco1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'valor irrf
            dgvBloco1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'deducao
            dgvBloco1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'faixa
            dgvBloco1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'dependente
            dgvBloco1.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'valor dependente
            dgvBloco1.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'valor liquido
            dgvBloco1.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'cod receita 
            dgvBloco1.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Data Pagamento
            dgvBloco1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Recomputes INSS, IRRF and net pay from the text boxes and writes each result back as
    ''' Standard-formatted text. Nothing happens while gross is empty, and an empty ISS, discounts
    ''' or dependents box counts as 0. Text becomes numbers through implicit conversion in the
    ''' current culture. The result depends on valorBaseIR and valorDescontoIR having been filled by
    ''' LocalizarAtuais for the selected contractor.
    ''' </summary>
    Private Sub calcular()

        Dim valorBruto, valorINSS, valorIRRF, valorISS, valorDescontos, baseINSS, baseIRRF, deducaoIRRF As Double
        Dim aliquotaIRRF As Double
        Dim valorLiquido As Double
        Dim numeroDependente, ano_mes As Integer

        ano_mes = CStr(Strings.Mid(txtMesAnoReferencia.Text, 3, 4) & Strings.Mid(txtMesAnoReferencia.Text, 1, 2))

        valorLiquido = 0
        deducaoIRRF = 0
        If txtValorBruto.Text.Trim.Length > 0 Then

            valorBruto = txtValorBruto.Text

            If txtNumeroDependente.Text.Trim.Length > 0 Then
                numeroDependente = txtNumeroDependente.Text
            Else
                numeroDependente = 0
            End If

            If txtValorISS.Text.Trim.Length > 0 Then
                valorISS = txtValorISS.Text
            Else
                valorISS = 0
            End If

            If txtValorDescontos.Text.Trim.Length > 0 Then
                valorDescontos = txtValorDescontos.Text
            Else
                valorDescontos = 0
            End If

            ' The INSS base is gross capped at the ceiling from buscaTetoINSS. When no INSS table
            ' exists the ceiling is 0, so any positive gross gives a base and an INSS of 0.
            baseINSS = valorBruto
            Dim valorTeto As Double

            buscaTetoINSS(valorTeto)
            If baseINSS > valorTeto Then
                baseINSS = valorTeto
            End If

            ' A flat 11% of the capped base. Gross 3000 under a higher ceiling gives 330.
            valorINSS = baseINSS * 11 / 100

            ' Adds the gross minus INSS already saved this period. With gross 3000, INSS 330 and
            ' no earlier payments, the base is 2670.
            baseIRRF = (valorBruto - valorINSS) + valorBaseIR

            Dim valorDependente As Double

            ' BuscaIRPF takes baseIRRF and deducaoIRRF by reference. It lowers baseIRRF by the
            ' dependents allowance, so the base shown and saved is already net of dependents, and
            ' it sets deducaoIRRF from the matching bracket. It returns that bracket's percentage,
            ' or 0 when no bracket matches.
            aliquotaIRRF = BuscaIRPF(baseIRRF, deducaoIRRF, numeroDependente, valorDependente)

            If aliquotaIRRF > 0 Then

                ' Tax on the month's combined base, less the bracket deduction and the tax already
                ' withheld this period. With base 2670 and a sample bracket of 7.5% deducting 100,
                ' the result is 200.25 - 100 = 100.25, minus any earlier withholding.
                valorIRRF = (baseIRRF * (aliquotaIRRF / 100)) - deducaoIRRF - valorDescontoIR

            Else

                valorIRRF = 0

            End If

            ' Results under 10 become 0. This includes negative results, which occur when earlier
            ' withholding is larger than the newly computed total.
            If valorIRRF < 10 Then
                valorIRRF = 0
            End If

            ' Net pay is gross minus ISS, discounts, INSS and IRRF. Gross 3000 with INSS 330, IRRF
            ' 100.25 and no ISS or discounts leaves 2569.75.
            Dim valorTotalDescontos As Double = valorISS + valorDescontos + valorINSS + valorIRRF

            valorLiquido = valorBruto - valorTotalDescontos

            ' Redisplays values with thousands separators and two decimals. In a comma-decimal
            ' culture 3000 shows as 3.000,00, which is the shape Salvar's replacements of '.' and
            ' ',' expect.
            txtValorBruto.Text = Format(valorBruto, "Standard")
            txtValorISS.Text = Format(valorISS, "Standard")
            txtValorDescontos.Text = Format(valorDescontos, "Standard")
            txtNumeroDependente.Text = CInt(numeroDependente)
            txtValorDependente.Text = Format(valorDependente, "Standard")
            txtValorIRRF.Text = Format(valorIRRF, "Standard")
            txtFaixa.Text = Format(aliquotaIRRF, "Standard")
            txtDeducao.Text = Format(deducaoIRRF, "Standard")
            txtBaseINSS.Text = Format(baseINSS, "Standard")
            txtValorINSS.Text = Format(valorINSS, "Standard")
            txtBaseIRRF.Text = Format(baseIRRF, "Standard")
            txtValorLiquido.Text = Format(valorLiquido, "Standard")

        End If

    End Sub

    ''' <summary>
    ''' Finds the IRRF bracket for a base. It reads table irpf newest id first and uses only that
    ''' first row. Its deducao_dep times the dependents count becomes valorDependente and is
    ''' subtracted from base_irpf in place. It then scans that table's irpf_detalhe rows, and every
    ''' matching row overwrites the result, so the last match wins. With no match it returns 0 and
    ''' deducao keeps its incoming value.
    ''' </summary>
    Private Function BuscaIRPF(ByRef base_irpf As Double, ByRef deducao As Double, ByVal quantidade As Double, ByRef valorDependente As Double) As Double
        Dim sql As String
        Dim Rs1 As New ADODB.Recordset
        BuscaIRPF = 0

        sql = "SELECT * FROM `irpf` ORDER BY `id` DESC"

        If classMySQL.Consultar(sql, Rs1, True, True) Then
            'Inseri os valores de dependentes para ser usado na impressão.
            If quantidade > 0 Then
                ' With two dependents and a deducao_dep of 100, valorDependente is 200 and the
                ' caller's base falls by 200.
                valorDependente = quantidade * Rs1.Fields("deducao_dep").Value()
                base_irpf = base_irpf - valorDependente
            End If

            Dim sql2 As String = "SELECT `faixa_inicial`,`faixa_final`,`percentual`,`valor_deduzir` " &
                                 "FROM `irpf_detalhe` WHERE `id_irpf`=" & Rs1.Fields("id").Value

            Dim Rs2 As New ADODB.Recordset
            BuscaIRPF = 0
            If classMySQL.Consultar(sql2, Rs2, True, True) Then
                If Rs2.RecordCount > 0 Then
                    Do Until Rs2.EOF
                        ' The lower bound is inclusive and the upper bound exclusive, so a base
                        ' exactly equal to a row's faixa_final does not match that row.
                        If (base_irpf >= Rs2.Fields("faixa_inicial").Value And base_irpf < Rs2.Fields("faixa_final").Value) Then
                            BuscaIRPF = Rs2.Fields("percentual").Value()
                            deducao = Rs2.Fields("valor_deduzir").Value()

                        ElseIf (base_irpf >= Rs2.Fields("faixa_inicial").Value And Rs2.Fields("faixa_final").Value = 0) Then
                            BuscaIRPF = Rs2.Fields("percentual").Value()
                            deducao = Rs2.Fields("valor_deduzir").Value()

                        End If
                        Rs2.MoveNext()
                    Loop

                End If
                Rs2.Close()
            End If
            Rs1.Close()
        End If

    End Function

    ''' <summary>
    ''' Recalculation runs on leaving or pressing Enter in gross, ISS or discounts, and on leaving
    ''' the dependents count.
    ''' </summary>
    Private Sub txtValorBruto_LostFocus(sender As Object, e As EventArgs) Handles txtValorBruto.LostFocus, txtNumeroDependente.LostFocus
        calcular()
    End Sub

    Private Sub txtValorBruto_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValorBruto.KeyDown
        If e.KeyCode = Keys.Enter Then
            calcular()
        End If
    End Sub

    Private Sub txtValorISS_LostFocus(sender As Object, e As EventArgs) Handles txtValorISS.LostFocus
        calcular()
    End Sub

    Private Sub txtValorISS_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValorISS.KeyDown
        If e.KeyCode = Keys.Enter Then
            calcular()
        End If
    End Sub

    Private Sub txtValorDescontos_LostFocus(sender As Object, e As EventArgs) Handles txtValorDescontos.LostFocus
        calcular()
    End Sub

    Private Sub txtValorDescontos_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValorDescontos.KeyDown
        If e.KeyCode = Keys.Enter Then
            calcular()
        End If
    End Sub

    ''' <summary>
    ''' Returns the INSS ceiling through valorTeto. It is the faixa_final of the join's first row,
    ''' which by the ordering is the highest-id detail row of the highest-id inss table. It stays 0
    ''' when the query fails or finds no rows.
    ''' </summary>
    Private Sub buscaTetoINSS(ByRef valorTeto As Double)
        Dim sql As String
        Dim Rs As New ADODB.Recordset

        sql = "SELECT `a`.*, `b`.* FROM `inss` `a` "
        sql &= " INNER JOIN `inss_detalhe` `b` ON (`a`.`id` = `b`.`id_inss`) "
        sql &= " ORDER BY `a`.`id` DESC, `b`.`id` DESC"

        valorTeto = 0
        If Modulos.classMySQL.Consultar(sql, Rs, True, True) Then
            If Rs.RecordCount > 0 Then
                valorTeto = Rs.Fields("faixa_final").Value
            End If
            Rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke in the amount boxes is passed to SomenteDouble along with the target box.
    ''' txtCodigoColaborador uses SomenteInteger in the same way.
    ''' </summary>
    Private Sub txtValorBruto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorBruto.KeyPress
        Modulos.classPrincipal.SomenteDouble(e.KeyChar, txtValorBruto, False)
    End Sub

    Private Sub txtValorDescontos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorDescontos.KeyPress
        Modulos.classPrincipal.SomenteDouble(e.KeyChar, txtValorDescontos, False)
    End Sub

    Private Sub txtValorISS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorISS.KeyPress
        Modulos.classPrincipal.SomenteDouble(e.KeyChar, txtValorISS, False)
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        limparCampos()
    End Sub

#Region " SALVAR "

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub
    ''' <summary>
    ''' Validates the form, then writes the payment and its rel_irrf row in one transaction. Insert
    ''' or update depends only on txtCodigoPrincipal. The transaction ends in ROLLBACK on any
    ''' failure, issued here or inside AddRelIRPF or UPDRelIRPF. On success it ends in COMMIT, and
    ''' the form is cleared and the grid reloaded.
    ''' </summary>
    Private Sub Salvar()
        Dim mensagem As String = ""
        If Not VerificarCampos(mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        Dim sql As String
        ' anoMes is the YYYYMM integer used as the period key in rpa and rel_irrf. mesAno is
        ' MM/YYYY text kept for display.
        Dim anoMes As Integer = CStr(Strings.Mid(txtMesAnoReferencia.Text, 3, 4) & Strings.Mid(txtMesAnoReferencia.Text, 1, 2))
        Dim mesAno As String = CStr(Strings.Mid(txtMesAnoReferencia.Text, 1, 2)) & "/" & CStr(Strings.Mid(txtMesAnoReferencia.Text, 3, 4))

        Dim id_rpa As Integer
        Dim dtpagamento As String
        Dim ano, mes As String
        Dim mes_pagamento As String

        classMySQL.Executar("START TRANSACTION;", True, True, 0)
        ' The text NumeroToExtenso builds from the net amount is stored in valor_extenso, which
        ' the receipt query in imprimir reads back.
        Dim extenso As String = NumeroToExtenso(CDec(txtValorLiquido.Text))

        ' MySQL's INSERT ... SET form lets one column list serve both statements. A WHERE on the
        ' id is appended only for the update.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sql = "UPDATE `rpa` SET "
        Else
            sql = "INSERT INTO `rpa` SET "
        End If

        sql &= "`id_terceiro`=" & CLng(Val(txtCodigoColaborador.Text)) & ","
        sql &= "`ano_mes`=" & anoMes & ","
        ' Backslashes and single quotes are doubled so the name and service text stay inside their
        ' quoted SQL literals.
        sql &= "`nome`='" & txtNome.Text.Replace("\", "\\").Replace("'", "''") & "',"
        sql &= "`mes_ano`='" & mesAno & "',"
        sql &= "`data_pagamento`='" & Format(txtDataPagamento.Value, "yyyy-MM-dd") & "',"
        ' For typed amounts, '.' separators are removed and ',' becomes '.' before Val and Str, so
        ' 3.000,00 becomes 3000.00 and then 3000. The computed boxes below get the same
        ' replacements but go into the SQL as text without Val, so they depend on calcular having
        ' filled them.
        sql &= "`valor_bruto`=" & Str(Val(txtValorBruto.Text.Replace(".", "").Replace(",", "."))) & ","
        sql &= "`valor_iss`=" & Str(Val(txtValorISS.Text.Replace(".", "").Replace(",", "."))) & ","
        sql &= "`descontos`=" & Str(Val(txtValorDescontos.Text.Replace(".", "").Replace(",", "."))) & ","
        sql &= "`base_inss`=" & txtBaseINSS.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`base_irrf`=" & txtBaseIRRF.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`valor_inss`=" & txtValorINSS.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`valor_irrf`=" & txtValorIRRF.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`deducao`=" & txtDeducao.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`faixa`=" & txtFaixa.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`valor_liquido`=" & txtValorLiquido.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`dependente`=" & Str(Val(txtNumeroDependente.Text.Replace(".", "").Replace(",", "."))) & ","
        sql &= "`valor_dependente`=" & txtValorDependente.Text.Replace(".", "").Replace(",", ".") & ","
        sql &= "`obs`='" & txtServico.Text.Trim().Replace("\", "\\").Replace("'", "''") & "',"
        sql &= "`valor_extenso`='" & extenso.Trim().Replace("'", "''") & "',"
        sql &= "`cod_receita`='" & txtCodReceita.Text & "'"

        If txtCodigoPrincipal.Text.Length > 0 Then
            sql &= " WHERE `id` =" & txtCodigoPrincipal.Text
        End If

        ' A failed rpa write shows a message, rolls back and leaves the form as typed.
        If Not classMySQL.Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao atualizar o tipo do autônomo.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub

        Else

            dtpagamento = Format(txtDataPagamento.Value, "yyyy-MM-dd")
            ' mes_pagamento is the payment date's month and year with no zero padding, so month 3
            ' gives "3/" followed by the year.
            ano = Year(txtDataPagamento.Value)
            mes = Month(txtDataPagamento.Value)
            mes_pagamento = mes & "/" & ano

            ' Reset before the helper call, so a flag left by an earlier failed save cannot stop
            ' this one.
            falhaRelIRPF = False
            If txtCodigoPrincipal.Text.Length = 0 Then
                ' A new row needs the id just generated so the rel_irrf row can point back to it
                ' through id_registro, while updates reuse the id in txtCodigoPrincipal. The
                ' rel_irrf row gets gross as base_calculo and the INSS amount as abatimentos. The
                ' text arguments become the Double and Integer parameters by implicit conversion.
                id_rpa = getLastInsertID("rpa")
                AddRelIRPF(txtCodigoColaborador.Text, dtpagamento, txtValorBruto.Text, txtValorINSS.Text, txtNumeroDependente.Text, txtValorDependente.Text,
                           txtFaixa.Text, txtDeducao.Text, txtValorIRRF.Text, anoMes, mes_pagamento, id_rpa)
            Else

                id_rpa = CInt(txtCodigoPrincipal.Text)
                UPDRelIRPF(txtCodigoColaborador.Text, dtpagamento, txtValorBruto.Text, txtValorINSS.Text, txtNumeroDependente.Text, txtValorDependente.Text,
                           txtFaixa.Text, txtDeducao.Text, txtValorIRRF.Text, anoMes, mes_pagamento, id_rpa)

            End If

            ' The helper has already shown a message and rolled back. Returning here keeps the
            ' entered values on screen.
            If falhaRelIRPF Then
                Exit Sub
            End If

            classMySQL.Executar("COMMIT;", True, True, 0)

            limparCampos()
            If txtMesAnoReferencia.Text.Length > 0 Then
                LocalizarAtuais()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Updates the rel_irrf row tied to this payment, found by period, contractor, id_registro and
    ''' tipo 'RPA', and refreshes its name from terceiro. ano_mes arrives as YYYYMM and becomes
    ''' MM/YYYY from characters 5-6 and 1-4. Numbers are turned into text with ',' replaced by '.',
    ''' so a comma-decimal culture still gives SQL numbers. On failure it sets falhaRelIRPF and
    ''' rolls back the whole transaction, including the rpa update.
    ''' </summary>
    Private Sub UPDRelIRPF(ByVal id_colaborador As Double, ByVal dataPagamento As String, ByVal base_irpf As Double, ByVal valorTotalAbatimento As Double, ByVal nr_dependentes As Integer, ByVal valor_salario_familia As Double, ByVal perc_irpf As Double,
                        ByVal valorDeducao As Double, ByVal valor_irpf As Double, ByVal ano_mes As Double, ByVal mes_pagamento As String, ByVal id_rpa As Integer)

        Dim mes_referencia As String
        Dim sql As String

        mes_referencia = Strings.Mid(ano_mes, 5, 2) & "/" & Strings.Mid(ano_mes, 1, 4)

        sql = "UPDATE `rel_irrf` SET "

        sql &= "`nome`=(SELECT `nome` FROM `terceiro` WHERE `id`=" & id_colaborador & "),"
        sql &= "`mes_referencia`='" & mes_referencia & "',"
        sql &= "`mes_pagamento`='" & mes_pagamento & "',"
        sql &= "`data_pagamento`='" & dataPagamento & "',"
        sql &= "`base_calculo`=" & Replace(base_irpf, ",", ".") & ","

        sql &= "`abatimentos`=" & Replace(valorTotalAbatimento, ",", ".") & ","
        sql &= "`numero_dependentes`=" & nr_dependentes & ","
        sql &= "`dependentes`=" & Replace(valor_salario_familia, ",", ".") & ","
        sql &= "`taxa`=" & Replace(perc_irpf, ",", ".") & ","
        sql &= "`deducao`=" & Replace(valorDeducao, ",", ".") & ","
        sql &= "`valor`=" & Replace(valor_irpf, ",", ".") & ","
        sql &= "`tipo_funcionario`='RPA',"
        sql &= "`tipo_funcionario_descricao`='RPA' "
        sql &= " WHERE `ano_mes`=" & ano_mes & " AND `id_colaborador`=" & id_colaborador & " AND `id_registro`=" & id_rpa & " AND `tipo`='RPA'"

        If Not classMySQL.Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
            falhaRelIRPF = True
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        Else

        End If
    End Sub

    ''' <summary>
    ''' Inserts the rel_irrf row for a new payment. It writes the same value columns as UPDRelIRPF,
    ''' plus id_colaborador, id_registro, tipo and ano_mes, which UPDRelIRPF and Excluir later use
    ''' to find the row. On failure it sets falhaRelIRPF and rolls back the open transaction, new
    ''' rpa row included.
    ''' </summary>
    Private Sub AddRelIRPF(ByVal id_colaborador As Double, ByVal dataPagamento As String, ByVal base_irpf As Double, ByVal valorTotalAbatimento As Double, ByVal nr_dependentes As Integer, ByVal valor_salario_familia As Double, ByVal perc_irpf As Double,
                        ByVal valorDeducao As Double, ByVal valor_irpf As Double, ByVal ano_mes As Double, ByVal mes_pagamento As String, ByVal id_rpa As Integer)

        Dim mes_referencia As String
        Dim sql As String

        mes_referencia = Strings.Mid(ano_mes, 5, 2) & "/" & Strings.Mid(ano_mes, 1, 4)

        sql = "INSERT INTO `rel_irrf` SET "

        sql &= "`id_colaborador`=" & id_colaborador & ","
        sql &= "`id_registro`=" & id_rpa & ","
        sql &= "`nome`=(SELECT `nome` FROM `terceiro` WHERE `id`=" & id_colaborador & "),"
        sql &= "`mes_referencia`='" & mes_referencia & "',"
        sql &= "`mes_pagamento`='" & mes_pagamento & "',"
        sql &= "`data_pagamento`='" & dataPagamento & "',"
        sql &= "`base_calculo`=" & Replace(base_irpf, ",", ".") & ","

        sql &= "`abatimentos`=" & Replace(valorTotalAbatimento, ",", ".") & ","
        sql &= "`numero_dependentes`=" & nr_dependentes & ","
        sql &= "`dependentes`=" & Replace(valor_salario_familia, ",", ".") & ","
        sql &= "`taxa`=" & Replace(perc_irpf, ",", ".") & ","
        sql &= "`deducao`=" & Replace(valorDeducao, ",", ".") & ","
        sql &= "`valor`=" & Replace(valor_irpf, ",", ".") & ","
        sql &= "`tipo`='RPA',"
        sql &= "`tipo_funcionario`='RPA',"
        sql &= "`tipo_funcionario_descricao`='RPA',"
        sql &= "`ano_mes`=" & ano_mes

        If Not classMySQL.Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
            falhaRelIRPF = True
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        Else

        End If
    End Sub

    ''' <summary>
    ''' Gathers every missing-field message into mensagem and returns False if any check fails. The
    ''' two contractor checks share one message, assigned instead of appended because it is always
    ''' first. The gross check compares the text with 0 through implicit numeric conversion, so the
    ''' default 0,00 fails it. Net, service and period are only checked for being non-empty.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True

        If Not txtCodigoColaborador.Text.Length > 0 Then
            VerificarCampos = False
            mensagem = "O terceiro é obrigátorio" & vbCrLf
        ElseIf Not txtNome.Text.Length > 0 Then
            VerificarCampos = False
            mensagem = "O terceiro é obrigátorio" & vbCrLf
        End If

        If Not txtValorBruto.Text.Length > 0 Then
            VerificarCampos = False
            mensagem &= "O Campo valor bruto é obrigátorio" & vbCrLf
        Else
            If txtValorBruto.Text = 0 Then
                VerificarCampos = False
                mensagem &= "O Campo valor bruto não pode ser o valor R$ 0,00" & vbCrLf
            End If
        End If

        If Not txtValorLiquido.Text.Length > 0 Then
            VerificarCampos = False
            mensagem &= "O Campo valor liquido é obrigátorio" & vbCrLf
        End If

        If Not txtServico.Text.Length > 0 Then
            VerificarCampos = False
            mensagem &= "O Campo serviço é obrigátorio" & vbCrLf
        End If

        If Not txtMesAnoReferencia.Text.Length > 0 Then
            VerificarCampos = False
            mensagem &= "O Campo mês/ano de referência é obrigátoria" & vbCrLf
        End If

    End Function

#End Region

#Region " EXCLUIR "

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub
    ''' <summary>
    ''' Deletes the payment whose id is in txtCodigoPrincipal after a Yes/No prompt. Without a grid
    ''' row loaded, it only shows a message.
    ''' </summary>
    Private Sub Excluir()
        Dim sql As String
        If Not txtCodigoPrincipal.Text.Length > 0 Then
            MsgBox("É necessário informar um terceiro antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir RPA") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Deletes the rpa row, by its id, and its linked rel_irrf entry in one transaction.
        classMySQL.Executar("START TRANSACTION;", True, True, 0)
        ' The rel_irrf row is matched by id_registro and tipo alone. A failure on either delete
        ' rolls back both.
        sql = "DELETE FROM `rel_irrf` WHERE `id_registro`=" & txtCodigoPrincipal.Text & " AND `tipo`='RPA'"
        If Not classMySQL.Executar(sql, True, True, 0) Then
            classMySQL.Executar("ROLLBACK", True, True, 0)
            MsgBox("Problemas ao excluir o RPA.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

        sql = "DELETE FROM `rpa` WHERE `id`=" & txtCodigoPrincipal.Text

        If Not classMySQL.Executar(sql, True, True, 0) Then
            classMySQL.Executar("ROLLBACK", True, True, 0)
            MsgBox("Problemas ao excluir o RPA.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If
        classMySQL.Executar("COMMIT;", True, True, 0)

        ' After the commit the form is cleared and the period grid reloaded, so the deleted row
        ' disappears.
        MsgBox("RPA excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        limparCampos()

        If txtMesAnoReferencia.Text.Length > 0 Then
            LocalizarAtuais()
        End If

    End Sub

    ''' <summary>
    ''' Enter looks up the typed code only when it is numeric, and F3 opens the search window.
    ''' </summary>
    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigoColaborador.Text) Then
                Localizar(CDbl(txtCodigoColaborador.Text))
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Pesquisar()
        End If
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        Modulos.classPrincipal.SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

#End Region

    ''' <summary>
    ''' Copies the selected grid row back into the form by cell index, in the order LocalizarAtuais
    ''' used in Rows.Add. Filling txtCodigoPrincipal makes the next Salvar an update and allows
    ''' Excluir. Amounts return as the grid's Standard-formatted text, the same shape calcular
    ''' writes. The inputs are enabled so the row can be edited.
    ''' </summary>
    Private Sub dgvBloco1_DoubleClick(sender As Object, e As EventArgs) Handles dgvBloco1.DoubleClick
        If dgvBloco1.Rows.Count > 0 Then
            txtCodigoPrincipal.Text = dgvBloco1.Item(0, dgvBloco1.CurrentRow.Index).Value
            txtCodigoColaborador.Text = dgvBloco1.Item(1, dgvBloco1.CurrentRow.Index).Value
            txtNome.Text = dgvBloco1.Item(2, dgvBloco1.CurrentRow.Index).Value
            txtMesAnoReferencia.Text = dgvBloco1.Item(3, dgvBloco1.CurrentRow.Index).Value
            txtValorBruto.Text = dgvBloco1.Item(4, dgvBloco1.CurrentRow.Index).Value
            txtValorISS.Text = dgvBloco1.Item(5, dgvBloco1.CurrentRow.Index).Value
            txtValorDescontos.Text = dgvBloco1.Item(6, dgvBloco1.CurrentRow.Index).Value
            txtBaseINSS.Text = dgvBloco1.Item(7, dgvBloco1.CurrentRow.Index).Value
            txtBaseIRRF.Text = dgvBloco1.Item(8, dgvBloco1.CurrentRow.Index).Value
            txtValorINSS.Text = dgvBloco1.Item(9, dgvBloco1.CurrentRow.Index).Value
            txtValorIRRF.Text = dgvBloco1.Item(10, dgvBloco1.CurrentRow.Index).Value
            txtDeducao.Text = dgvBloco1.Item(11, dgvBloco1.CurrentRow.Index).Value
            txtFaixa.Text = dgvBloco1.Item(12, dgvBloco1.CurrentRow.Index).Value
            txtNumeroDependente.Text = dgvBloco1.Item(13, dgvBloco1.CurrentRow.Index).Value
            txtValorDependente.Text = dgvBloco1.Item(14, dgvBloco1.CurrentRow.Index).Value
            txtValorLiquido.Text = dgvBloco1.Item(15, dgvBloco1.CurrentRow.Index).Value
            txtCodReceita.Text = dgvBloco1.Item(16, dgvBloco1.CurrentRow.Index).Value
            txtDataPagamento.Value = dgvBloco1.Item(17, dgvBloco1.CurrentRow.Index).Value
            txtServico.Text = dgvBloco1.Item(18, dgvBloco1.CurrentRow.Index).Value

            txtValorBruto.Enabled = True
            txtValorISS.Enabled = True
            txtValorDescontos.Enabled = True
            txtNumeroDependente.Enabled = True
            txtServico.Enabled = True
            txtDataPagamento.Enabled = True
        Else
            MsgBox("Não existe itens para visualização !", MsgBoxStyle.Information, "Atenção")
        End If
    End Sub

    ''' <summary>
    ''' Prints the current grid row, passing its rpa id from cell 0 and its contractor id from cell
    ''' 1.
    ''' </summary>
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        If dgvBloco1.Rows.Count > 0 Then
            imprimir(dgvBloco1.Item(0, dgvBloco1.CurrentRow.Index).Value, dgvBloco1.Item(1, dgvBloco1.CurrentRow.Index).Value)
        Else
            MsgBox("Não existe itens para impressão !", MsgBoxStyle.Information, "Atenção")
        End If
    End Sub

    ''' <summary>
    ''' Builds the receipt. Contractor identity and address come from terceiro and are passed as
    ''' report parameters, while the payment itself is one rpa row set as the report's data source.
    ''' The finished ReportDocument goes to a non-modal frmRelatorio owned by this form.
    ''' </summary>
    Private Sub imprimir(id_recibo As Integer, matricula As Integer)
        Dim rpt As ReportDocument = New ReportDocument
        Dim sql As String
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim rsColaborador As ADODB.Recordset = New ADODB.Recordset

        Dim rg_num As String = ""
        Dim rg_emissor As String = ""
        Dim rg_uf As String = ""
        Dim logradouro As String = ""
        Dim nLogradouro As String = ""
        Dim bairro As String = ""
        Dim cep As String = ""
        Dim municipio As String = ""
        Dim pis_pasep As String = ""
        Dim cpf As String = ""


        sql = "SELECT `a`.*, `e`.`sigla`, `m`.`nome` municipio FROM `terceiro` `a` "
        sql &= " LEFT JOIN `estado` `e` ON (`a`.`id_estado_rg` = `e`.`codigo_estado` ) "
        sql &= " LEFT JOIN `bsmunicipio` `m` ON (`a`.`id_municipio` = `m`.`codIBGE` ) "
        sql &= " WHERE `a`.`id` = " & matricula

        If classMySQL.Consultar(sql, rsColaborador, True, True) Then
            If rsColaborador.RecordCount > 0 Then

                rg_num = rsColaborador.Fields("rg").Value
                rg_emissor = rsColaborador.Fields("orgao").Value
                ' sigla and municipio come from LEFT JOINs and are NULL when no state or
                ' municipality matches, so they keep their empty defaults.
                If Not IsDBNull(rsColaborador.Fields("sigla").Value) Then rg_uf = rsColaborador.Fields("sigla").Value
                logradouro = rsColaborador.Fields("logradouro").Value
                nLogradouro = rsColaborador.Fields("numero").Value
                bairro = rsColaborador.Fields("bairro").Value
                If Not IsDBNull(rsColaborador.Fields("cep").Value) Then cep = rsColaborador.Fields("cep").Value
                If Not IsDBNull(rsColaborador.Fields("municipio").Value) Then municipio = rsColaborador.Fields("municipio").Value
                pis_pasep = rsColaborador.Fields("pis_pasep").Value
                cpf = rsColaborador.Fields("cpf").Value


            End If
        End If
        rsColaborador.Close()

        ' Inserts separators into the 11 PIS digits as 3.5.2-1, so 12345678901 becomes
        ' 123.45678.90-1.
        pis_pasep = Mid(pis_pasep, 1, 3) & "." & Mid(pis_pasep, 4, 5) & "." & Mid(pis_pasep, 9, 2) & "-" & Mid(pis_pasep, 11, 1)

        ' Inserts separators into the 11 CPF digits as 3.3.3-2, so 12345678901 becomes
        ' 123.456.789-01.
        cpf = Mid(cpf, 1, 3) & "." & Mid(cpf, 4, 3) & "." & Mid(cpf, 7, 3) & "-" & Mid(cpf, 10, 2)


        sql = "Select `id`,`id_terceiro`,`ano_mes`,`mes_ano`,`data_pagamento`, "
        sql &= "`valor_bruto`,`valor_iss`,`descontos`,`base_inss`,`base_irrf`,`valor_inss`, "
        sql &= "`valor_irrf`,`deducao`,`faixa`,`valor_liquido`,`cod_receita`,`nome`, "
        sql &= "`dependente`,`valor_dependente`,`obs`,`valor_extenso` "
        sql &= " FROM `rpa` WHERE `id` = " & id_recibo


        ' The path is relative to the application folder. If the file is missing, a message is
        ' shown and no report window opens.
        Dim sFile As String = "\rel\RelatorioRPA.rpt"

        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & sFile) Then
                    rpt.Load(My.Application.Info.DirectoryPath & sFile)
                    rpt.SetDataSource(rs)

                    ' The header subreport gets its own data source from GetCabecalhoRelatorio,
                    ' called with fixed title and subtitle text.
                    rpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(Modulos.classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    rpt.SetParameterValue("pRg", rg_num)
                    rpt.SetParameterValue("pEmissor", rg_emissor)
                    rpt.SetParameterValue("pUf", rg_uf)
                    rpt.SetParameterValue("pRua", logradouro)
                    rpt.SetParameterValue("pNumero", nLogradouro)
                    rpt.SetParameterValue("pBairro", bairro)
                    rpt.SetParameterValue("pCep", cep)
                    rpt.SetParameterValue("pMunicipio", municipio)
                    rpt.SetParameterValue("pPis", pis_pasep)
                    rpt.SetParameterValue("pCpf", cpf)

                    Dim frm As Apoio.UI.frmRelatorio = New Apoio.UI.frmRelatorio
                    frm.cryRpt = rpt
                    frm.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Sub
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
    End Sub

    Private Sub txtValorBruto_TextChanged(sender As Object, e As EventArgs) Handles txtValorBruto.TextChanged

    End Sub
End Class
