' Shows one worker's or third party's payroll lines for a month and builds a text breakdown of how
' each line was computed. A code typed in or picked through the search form reaches Localizar,
' which loads the name and calls buscarDemostrativo. That routine checks the inputs and, for
' payment type "01" only, fills the list and totals from folha_det, then rebuilds the breakdown
' text. The list view is the shared state: the breakdown reads each row's event id back from its
' first column, so the list must be filled first. The month is kept as MMYYYY on screen and turned
' into YYYYMM for every query.
Imports ADODB
Imports Modulos

Public Class FrmMemoriaCalculo

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub FrmMemoriaCalculo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Month digits then year digits, six characters (MMYYYY); later code slices this text by
        ' position, so the order matters.
        Me.txtMesAno.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")
        carregarPagamentos()
    End Sub

    Private Sub carregarPagamentos()
        cboPagamento.Items.Clear()
        ' Format with "00" gives "01", "04" and "05"; buscarDemostrativo switches on these two
        ' leading characters.
        cboPagamento.Items.Add(Format(1, "00") & " - Pagamento")
        cboPagamento.Items.Add(Format(4, "00") & " - Férias")
        cboPagamento.Items.Add(Format(5, "00") & " - Rescisão")

        ' FindString matches by prefix, so this selects the "01" item. Setting SelectedIndex
        ' raises SelectedIndexChanged, which runs limpaCampos.
        cboPagamento.SelectedIndex = cboPagamento.FindString("01")
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                Me.btLimparColaborador.PerformClick()
            Else
                ' Suppressing the key also stops the KeyPress handler from seeing the Enter.
                e.SuppressKeyPress = True
                ' The code is read before limpaCampos below, which empties this box. The text
                ' converts implicitly to Integer.
                Dim id_colaborador As Integer = txtCodigoColaborador.Text

                limpaCampos()
                Localizar(id_colaborador)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(sender As Object, e As System.EventArgs) Handles btPesqColaborador.Click
        limpaCampos()
        PesquisaSimples()
    End Sub

    Private Sub PesquisaSimples()

        Dim frmPesqSimples As New Apoio.UI.frmPesquisaSimples()
        ' The search form receives this form and the method name "Localizar", which matches the
        ' public Localizar below.
        frmPesqSimples.p1FormOrigem = Me
        frmPesqSimples.p2MetodoOrigem = "Localizar"

        frmPesqSimples.p5OrdemListagem = "`id`,`nome`"
        ' The radio button picks the table and column sets. Localizar checks the same radio, so
        ' both must agree when the result comes back.
        If rbColaborador.Checked Then
            frmPesqSimples.p3Tabela = "colaborador"
            frmPesqSimples.p6Colunas = modVariavelPesq.colaboradorPesqP6
            frmPesqSimples.p7ColunasLista = modVariavelPesq.colaboradorPesqP7
            frmPesqSimples.p8ColunasFiltro = modVariavelPesq.colaboradorPesqP8
        Else
            frmPesqSimples.p3Tabela = "terceiro"
            frmPesqSimples.p6Colunas = modVariavelPesq.terceiroPesqP6
            frmPesqSimples.p7ColunasLista = modVariavelPesq.terceiroPesqP7
            frmPesqSimples.p8ColunasFiltro = modVariavelPesq.terceiroPesqP8
        End If

        ' Shown modeless, so this returns at once and any lookup happens later.
        frmPesqSimples.Show(Me)

    End Sub

    Public Sub Localizar(id As Double)
        Dim sql As String
        Dim rsColaborador As New Recordset
        Dim rsLote As New Recordset

        'instancia variaveis, text box, combos, etc
        txtNome.Text = ""
        ' Both boxes are cleared first, so an id that is not found leaves them empty and no
        ' payroll lines are loaded.
        txtCodigoColaborador.Text = ""
        'Monta o SQL para pesquisar o codigo do colaborador

        If rbColaborador.Checked Then
            ' The id is concatenated straight into the SQL text.
            sql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        Else
            sql = "SELECT id, nome FROM terceiro WHERE id = " & id & " "
        End If

        If classMySQL.Consultar(sql, rsColaborador, True, True) Then
            If rsColaborador.RecordCount > 0 Then
                txtNome.Text = rsColaborador("nome").Value.ToString
                txtCodigoColaborador.Text = rsColaborador("id").Value.ToString

                ' Runs only when a row was found, so the code and name boxes are filled before
                ' VerificarCampos checks them.
                buscarDemostrativo()
            End If
            rsColaborador.Close()
        End If
    End Sub

    Private Function VerificarCampos(ByRef mensagem As String) As Boolean

        ' Each failed check appends its own line to mensagem. The first check assigns rather than
        ' appends, so any earlier text is dropped only when the month is empty.
        VerificarCampos = True

        If Not (txtMesAno.Text.Length > 0) Then
            mensagem = "Mês/Ano é obrigatório." & vbNewLine
            VerificarCampos = False
        End If
        If Not (txtCodigoColaborador.Text.Length > 0) Then
            mensagem &= "O colaborador/terceiro é obrigatório." & vbNewLine
            VerificarCampos = False
        Else
            If Not (txtNome.Text.Length > 0) Then
                mensagem &= "O colaborador/terceiro é obrigatório." & vbNewLine
                VerificarCampos = False
            End If
        End If
        If Not (cboPagamento.Text.Length > 0) Then
            mensagem &= "O tipo de pagamento é obrigatório." & vbNewLine
            VerificarCampos = False
        End If
    End Function

    Private Sub buscarDemostrativo()

        Dim frmAguarde As New Apoio.UI.frmAguarde
        ' The form stays disabled while the wait form is open. Both branches fall through to the
        ' re-enable and close below.
        Me.Enabled = False
        frmAguarde.Show(Me)

        Dim mensagem As String = ""

        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Calculo Folha")
        Else
            txtTotalDescontos.Text = "0,00"
            txtTotalLiquido.Text = "0,00"
            txtTotalProventos.Text = "0,00"

            ' Only the "01" prefix is handled. "04" and "05" leave the totals at zero and the list
            ' untouched.
            Select Case Microsoft.VisualBasic.Strings.Left(CStr(cboPagamento.SelectedItem), 2)
                Case "01"
                    ' Mid(3,4) followed by Mid(1,2) reorders MMYYYY into YYYYMM, which then
                    ' converts to the Double parameter.
                    abreDemonstrativo(txtCodigoColaborador.Text, Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2))
            End Select
        End If

        Me.Enabled = True
        frmAguarde.Close()

    End Sub

    Private Sub abreDemonstrativo(id_colaborador As Double, ano_mes As Double)
        Dim sql As String
        ' Selects every stored payroll line for this person and year-month key.
        sql = "select * from folha_det where id_colaborador=" & id_colaborador & " and ano_mes=" & ano_mes
        Dim rsvalores As New Recordset

        lvDemonstrativo.Items.Clear()

        If classMySQL.Consultar(sql, rsvalores, True, True) Then
            If rsvalores.RecordCount > 0 Then
                While Not rsvalores.EOF
                    addList(rsvalores.Fields("id_evento").Value, rsvalores.Fields("descricao").Value, rsvalores.Fields("tipo").Value, rsvalores.Fields("quantidade").Value, rsvalores.Fields("valor").Value, rsvalores.Fields("tipo_processamento").Value)
                    ' Soma gets each line's value and type together with the three total boxes,
                    ' which buscarDemostrativo has just reset to "0,00".
                    Call Soma(rsvalores.Fields("valor").Value, rsvalores.Fields("tipo").Value, txtTotalProventos, txtTotalDescontos, txtTotalLiquido)
                    rsvalores.MoveNext()
                End While
            End If

            rsvalores.Close()
        End If

        ' Called even when the query fails. The breakdown then follows the list, which was cleared
        ' above.
        Call abreMemoriaCalculo()
    End Sub

    Private Sub addList(id_evento As Double, descricao As String, tipo As String, quantidade As Double, valor As Double, tipo_processamento As String)

        Dim Item As New ListViewItem

        'Linha abaixo adiciona um Item com o título da coluna 1
        Item = lvDemonstrativo.Items.Add(Format(id_evento, "00000"))

        Item.SubItems.Add(descricao)
        Item.SubItems.Add(tipo)
        Item.SubItems.Add(Format(quantidade, "Standard"))
        Item.SubItems.Add(Format(valor, "Standard"))
        Item.SubItems.Add(tipo_processamento)

        ' Type "D" rows show red and "N" rows green. Any other type keeps the default colour.
        If tipo = "D" Then
            Item.ForeColor = Color.Red
        ElseIf tipo = "N" Then
            Item.ForeColor = Color.Green
        End If

    End Sub

    Private Sub abreMemoriaCalculo()
        Dim sql As String
        Dim rsCalculo As New Recordset
        ' The same MMYYYY to YYYYMM slicing as buscarDemostrativo, here converted to an Integer.
        Dim ano_mes As Integer = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)
        Dim calc As String = ""
        Dim idevento As Integer
        Dim baseTotal As Double = 0
        Dim horas As Double
        Dim horaBase As Double
        Dim valorTeto As Double

        ' Produces one text block per list row, in list order.
        For Each item As ListViewItem In lvDemonstrativo.Items
            idevento = item.SubItems(0).Text
            calc &= "Evento ( " & idevento & " - " & item.SubItems(1).Text & " ) " & vbNewLine
            calc &= vbNewLine

            ' Alias b is the folha_det row of each base event that memoria links, and it supplies
            ' the value and type. Alias c is the row of the event being explained, and its
            ' quantity comes back as qtdadeEvento.
            sql = "SELECT a.*, b.valor, b.descricao, b.quantidade, c.quantidade As qtdadeEvento, c.descricao As descrEvento, b.tipo "
            sql &= "FROM memoria a "
            sql &= "INNER JOIN folha_det b ON (a.id_colaborador = b.id_colaborador AND a.id_evento = b.id_evento AND  a.ano_mes = b.ano_mes) "
            sql &= "INNER JOIN folha_det c ON (a.id_colaborador = c.id_colaborador AND c.id_evento = a.id_evento_memoria AND  a.ano_mes = c.ano_mes) "
            sql &= "WHERE a.id_colaborador=" & txtCodigoColaborador.Text & " "
            sql &= "AND a.id_evento_memoria = " & idevento & " "
            sql &= "AND a.ano_mes = " & ano_mes

            If classMySQL.Consultar(sql, rsCalculo, True, True) Then
                If rsCalculo.RecordCount > 0 Then
                    ' The hours shown come from the first joined row only.
                    calc &= "   - Horas Trabalhadas no mês : " & rsCalculo("quantidade").Value & vbNewLine
                    calc &= "   - Evento Base de Cálculo : " & vbNewLine
                    horas = rsCalculo("quantidade").Value
                    horaBase = rsCalculo("qtdadeEvento").Value
                    ' Reset for each event so bases do not carry over between list rows.
                    baseTotal = 0

                    While Not rsCalculo.EOF
                        ' "D" rows subtract and all others add. For example, bases of 1000 and 200
                        ' with a 100 discount give 1100.
                        If rsCalculo("tipo").Value = "D" Then
                            calc &= "       -  " & rsCalculo("descricao").Value & " : " & Format(rsCalculo("valor").Value, "Standard") & " ( Desconto ) " & vbNewLine
                            baseTotal -= rsCalculo("valor").Value
                        Else
                            calc &= "       -  " & rsCalculo("descricao").Value & " : " & Format(rsCalculo("valor").Value, "Standard") & vbNewLine
                            baseTotal += rsCalculo("valor").Value
                        End If
                        rsCalculo.MoveNext()
                    End While

                    calc &= "   - Total Base : " & Format(baseTotal, "Standard") & vbNewLine

                End If

                rsCalculo.Close()
            End If

            ' The ceiling line is added only for the event whose id equals modEventos.INSS.
            If idevento = modEventos.INSS Then
                buscaTetoINSS(valorTeto)
                calc &= "   - Valor Teto INSS : " & Format(valorTeto, "Standard") & vbNewLine
            End If

            ' rsCalculo was closed above, so the same Recordset can be opened again for the
            ' formula rows.
            sql = "SELECT * FROM memoria_formula "
            sql &= "WHERE id_colaborador=" & txtCodigoColaborador.Text & " "
            sql &= "AND id_evento = " & idevento & " "
            sql &= "AND ano_mes = " & ano_mes

            If classMySQL.Consultar(sql, rsCalculo, True, True) Then
                If rsCalculo.RecordCount > 0 Then

                    While Not rsCalculo.EOF
                        ' Each stored formula is printed followed by its result, in pairs.
                        calc &= "    " & rsCalculo("formula").Value & " " & vbNewLine
                        calc &= "    " & rsCalculo("formula_resultado").Value & " " & vbNewLine

                        rsCalculo.MoveNext()
                    End While

                End If

                rsCalculo.Close()
            End If

            calc &= vbNewLine
        Next

        ' The text box is written once, after all events are processed.
        txtCalculo.Text = calc
    End Sub

    Private Sub limpaCampos()
        txtNome.Text = ""
        txtCodigoColaborador.Text = ""
        txtTotalDescontos.Text = "0,00"
        txtTotalLiquido.Text = "0,00"
        txtTotalProventos.Text = "0,00"
        lvDemonstrativo.Items.Clear()
        txtCalculo.Text = ""
    End Sub

    Private Sub cboPagamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPagamento.SelectedIndexChanged
        ' Changing the payment type clears the person and the results, so the previous type's
        ' lines are not left on screen.
        limpaCampos()
    End Sub

    Private Sub txtMesAno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMesAno.KeyDown
        ' With a code present, Enter or Tab reruns the search for the typed month. Without one,
        ' either key moves focus to the code box.
        If txtCodigoColaborador.Text <> "" Then
            If e.KeyCode = Keys.Enter Then
                Call Me.buscarDemostrativo()
            ElseIf e.KeyCode = Keys.Tab Then
                Call Me.buscarDemostrativo()
            End If
        Else
            If e.KeyCode = Keys.Enter Then
                txtCodigoColaborador.Focus()
            ElseIf e.KeyCode = Keys.Tab Then
                txtCodigoColaborador.Focus()
            End If
        End If
    End Sub

    Private Sub buscaTetoINSS(ByRef valorTeto As Double)
        Dim sql As String
        Dim rsInss As New Recordset

        sql = "select a.*, b.* from inss a "
        sql &= " inner join inss_detalhe b on (a.id = b.id_inss) "
        ' Descending order puts the highest inss id and its highest detail id first, and only that
        ' row's faixa_final is read.
        sql &= " order by a.id desc, b.id desc"

        ' Stays zero when the query fails or returns no rows, and the zero is printed as the
        ' ceiling.
        valorTeto = 0

        If classMySQL.Consultar(sql, rsInss, True, True) Then
            If rsInss.RecordCount > 0 Then
                valorTeto = rsInss.Fields("faixa_final").Value
            End If
            rsInss.Close()
        End If
    End Sub

    Private Sub btLimparColaborador_Click(sender As Object, e As EventArgs) Handles btLimparColaborador.Click
        limpaCampos()
    End Sub
End Class
