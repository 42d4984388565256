Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports GemBox.Spreadsheet

Partial Public Class FrmAfastamento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing the form does not save, so a leave typed but not sent through Salvar is dropped.
    ''' </summary>
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Close()
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty code box clears the form instead of searching.
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                ' Suppressing the key keeps the Enter from reaching the KeyPress filter and the
                ' text box.
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            ' F3 in the code box opens the same search as the search button.
            PesquisaSimples()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    Private Sub btNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNovo.Click
        ' New and the clear button both hand the whole form to LimparForm, so editing mode, which
        ' depends on txtCodigoPrincipal holding a value, is left only by what LimparForm does to
        ' that box.
        LimparForm(Me)
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        LimparForm(Me)
    End Sub

    Private Sub PesquisaSimples()
        ' p1FormOrigem points the search back at this form, and Show(Me) opens it without
        ' blocking. This method returns at once, and the picked row arrives later through the
        ' method named in p2MetodoOrigem.
        Dim frmPesquisa As New Apoio.UI.frmPesquisaSimples
        With frmPesquisa
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            ' The search lists rows by id first and then by name.
            .p5OrdemListagem = "`id`,`nome`"
            ' The table and column sets must follow the same radio button as Localizar, or a
            ' picked id would be looked up in the other table.
            If rbColaborador.Checked Then
                .p3Tabela = "colaborador"
                .p6Colunas = colaboradorPesqP6
                .p7ColunasLista = colaboradorPesqP7
                .p8ColunasFiltro = colaboradorPesqP8
            Else
                .p3Tabela = "autonomo"
                .p6Colunas = autonomoPesqP6
                .p7ColunasLista = autonomoPesqP7
                .p8ColunasFiltro = autonomoPesqP8
            End If
            .Show(Me)
        End With
    End Sub

    ''' <summary>
    ''' The search form gets this method's name as the string "Localizar" in PesquisaSimples, so the
    ''' name and the Public scope must stay in step with that string.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim Rst, Rst2 As New ADODB.Recordset
        Dim sql As String
        ' The form is cleared before the lookup, so a code that matches no row leaves the screen
        ' empty rather than showing the previous worker.
        LimparForm(Me)
        ' The same id means different people in the colaborador and autonomo tables, so the radio
        ' button decides which table is read.
        If rbColaborador.Checked Then
            sql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        Else
            sql = "SELECT id, nome FROM autonomo WHERE id = " & id & " "
        End If
        ' Consultar fills Rst by reference and returns False on failure. A failed query leaves the
        ' form just as LimparForm left it.
        If Consultar(sql, Rst, True, True) Then
            If Rst.RecordCount > 0 Then
                txtNome.Text = Rst.Fields("nome").Value.ToString
                ' The code box is rewritten from the record, so typed text like "007", passed in
                ' as the Double 7, comes back as "7".
                txtCodigoColaborador.Text = Rst.Fields("id").Value.ToString

                ' This line and the next run only when a worker was found, after the name and code
                ' are set.
                LocalizarAfastamentoAtuais()

                ' LimparForm has just run, so this refills the leave code box with the next free
                ' id, and Salvar can read it with CInt for a new leave. For example, if the
                ' highest afastamento id is 41, the box shows 42.
                BuscarCodigo()
            End If
            ' The recordset is closed only when Consultar succeeded.
            Rst.Close()
        End If
    End Sub

    Private Sub txtCodigoAfastamento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoAfastamento.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoAfastamento, False)
    End Sub

    Private Sub FrmAfastamento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All option lists are filled here, so they exist before any worker or record is loaded
        ' into them.
        CarregaEstados()
        CarregarTipo()
        CarregarAcidente()
        CarregarTipoAcidente()
        CarregarTipoLocalAcidente()
        CarregarTipoCat()
        CarregarIniciativaCat()
        CarregarLateralidade()
        CarregarProfissional()
        carregarMotivo()
    End Sub

    Private Sub CarregaEstados()
        ' The CRM state is saved as this combo's displayed text, and LocalizarAfastamento finds it
        ' again with FindStringExact. The text shown here must therefore match what was stored.
        CarregaTabelaComboBox(cmbEstado, "`estado`", "`id`", "`sigla`", "", "`id`", "ASC", Nothing, True)
    End Sub

    Private Sub CarregarTipo()
        ' Every fixed list here is read back only through CodigoCombo and SelecionarCodigo, which
        ' look at the first two characters, so each item must keep its two-digit prefix.
        cmbTipo.Items.Clear()
        ' Format(1, "00") yields "01", so each item begins with a two-digit code followed by " - "
        ' and the description.
        cmbTipo.Items.Add(Format(1, "00") & " - Sem Estabilidade")
    End Sub
    Private Sub CarregarAcidente()
        cmbAcidente.Items.Clear()
        ' Salvar stores this list's code in acidente_transito: 1 for SIM, 2 for NÃO, and NULL when
        ' nothing is chosen.
        cmbAcidente.Items.Add(Format(1, "00") & " - SIM")
        cmbAcidente.Items.Add(Format(2, "00") & " - NÃO")
    End Sub

    Private Sub CarregarTipoAcidente()
        cmbTipoAcidente.Items.Clear()
        ' Choosing any item here makes Salvar treat the leave as an accident. It then saves
        ' data_acidente and, for a new colaborador leave, also queues S-2210.
        cmbTipoAcidente.Items.Add(Format(1, "00") & " - Típico")
        cmbTipoAcidente.Items.Add(Format(2, "00") & " - Doença")
        cmbTipoAcidente.Items.Add(Format(3, "00") & " - Trajeto")
    End Sub

    Private Sub CarregarTipoLocalAcidente()
        cmbTipoLocalAcidente.Items.Clear()
        ' Codes 01 to 06 sit at indexes 0 to 5. The stored code is read back by prefix, not by
        ' position.
        cmbTipoLocalAcidente.Items.Add(Format(1, "00") & " - Estabelecimento do empregador no Brasil") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(2, "00") & " - Estabelecimento do empregador no exterior") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(3, "00") & " - Estabelecimento de terceiros onde o empregador") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(4, "00") & " - Via pública") 'p/TRAJETO
        cmbTipoLocalAcidente.Items.Add(Format(5, "00") & " - Área rural") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(6, "00") & " - Embarcação") 'p/ACIDENTE TIPICO E/OU DOENÇA
        ' Code 09 follows 06, so from here on the list index no longer equals the code.
        cmbTipoLocalAcidente.Items.Add(Format(9, "00") & " - Outros") 'p/ACIDENTE TIPICO E/OU DOENÇA
    End Sub

    Private Sub CarregarTipoCat()
        cmbTipoCAT.Items.Clear()
        ' Salvar saves this code in codigo_tipoCat, and LocalizarAfastamento selects it again
        ' through SelecionarCodigo.
        cmbTipoCAT.Items.Add(Format(1, "00") & " - Inicial")
        cmbTipoCAT.Items.Add(Format(2, "00") & " - Reabertura")
        cmbTipoCAT.Items.Add(Format(3, "00") & " - Comunicação de óbito")
    End Sub

    Private Sub CarregarLateralidade()
        ' This list is saved to codigo_lateralidadeAtingida, while the body part itself comes from
        ' txtIdParteAtingida. Because 00 is a real choice, CodigoCombo returns 0 for "Não
        ' aplicável" and Nothing only when no item is selected.
        cboParteAtiginda.Items.Clear()
        ' This list starts at code 00, unlike most of the others, which start at 01.
        cboParteAtiginda.Items.Add(Format(0, "00") & " - Não aplicável")
        cboParteAtiginda.Items.Add(Format(1, "00") & " - Esquerda")
        cboParteAtiginda.Items.Add(Format(2, "00") & " - Direita")
        cboParteAtiginda.Items.Add(Format(3, "00") & " - Ambas")

    End Sub

    Private Sub CarregarIniciativaCat()
        cboIniciativaCAT.Items.Clear()
        ' The codes are 00, 02 and 03 with no 01, so the list index is not the code, and the code
        ' must be read from the item's leading digits.
        cboIniciativaCAT.Items.Add(Format(0, "00") & " - Empregador")
        ' A stored codigo_iniciativaCat of 2 matches the "02" prefix, so SelecionarCodigo selects
        ' index 1.
        cboIniciativaCAT.Items.Add(Format(2, "00") & " - Ordem judicial")
        cboIniciativaCAT.Items.Add(Format(3, "00") & " - Determinação de órgão fiscalizador")
    End Sub

    Private Sub CarregarProfissional()
        cmbProfissional.Items.Clear()
        cmbProfissional.Items.Add(Format(1, "00") & " - Médico")
    End Sub

    Private Sub carregarMotivo()
        ' The value of this combo must be the motivo_afastamento id. Salvar saves SelectedValue as
        ' id_motivo, LocalizarAfastamento sets it back from id_motivo, and
        ' cmbMotivo_SelectedIndexChanged uses it as m.id.
        CarregaTabelaComboBox(cmbMotivo, "`motivo_afastamento`", "`id`", "`descricao`", "", "`id`", "ASC", Nothing, True)
    End Sub

    Private Sub txtCodCid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodCid.KeyPress
        SomenteInteger(e.KeyChar, txtCodCid, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEfetivar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    ''' <summary>
    ''' Saves the leave shown: a new row under txtCodigoAfastamento, or the row loaded from the list
    ''' (txtCodigoPrincipal). A new leave of a colaborador queues its eSocial S-2230 row, and S-2210 when
    ''' it is a work accident.
    ''' </summary>
    Private Sub Salvar()
        ' Localizar fills the name only when the code matched a row. A code typed without pressing
        ' Enter, or one with no match, leaves the name empty and stops the save here.
        If txtCodigoColaborador.Text.Trim = "" Or txtNome.Text.Trim = "" Then
            MsgBox("Informe o colaborador ou autônomo.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        If cmbMotivo.SelectedIndex < 0 Then
            MsgBox("Informe o motivo do afastamento.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        ' A new leave takes the freshest MAX(id)+1 just before the insert, so the number shown
        ' since the worker was loaded is refreshed.
        If txtCodigoPrincipal.Text = "" Then BuscarCodigo()

        ' The id is boxed as Object so the If calls below can yield either it or Nothing. Only the
        ' column matching the checked radio button gets the id; the other column is saved as NULL.
        Dim pessoa As Object = CInt(txtCodigoColaborador.Text)
        ' Return dates are written when the leave is closed or a positive day count is typed. For
        ' example, txtDias "15" with the box unchecked still saves both dates; "0" or empty with
        ' the box unchecked saves both as NULL.
        Dim comRetorno As Boolean = chkEncerrar.Checked Or Val(txtDias.Text) > 0
        Dim acidente As Boolean = cmbTipoAcidente.SelectedIndex >= 0
        ' Position i in this array becomes parameter @p i, so colunas and valores must keep the
        ' same order and length. There are 34 names, with id last at index 33.
        Dim colunas() As String = {"id_colaborador", "id_autonomo", "dataAfastamento", "dataRetorno", "data_fim_afastamento", "encerrar",
                                   "id_motivo", "descricao_motivo", "id_sefip", "observacao", "mesmo_motivo",
                                   "data_acidente", "codigo_tipoAcidente", "hora_acidente", "hora_trabalhadas", "codigo_tipoCat", "houve_obito", "data_obito",
                                   "comunicado_policial", "codigo_iniciativaCat", "codigo_localAcidente", "codigo_lateralidadeAtingida", "codigo_parteAtingida",
                                   "codigo_agenteCausadoro", "codigo_geradoraAcidente", "acidente_transito",
                                   "medico", "crm", "descricao_uf_crm", "id_cid", "tipo_estabilidade", "data_inicial", "data_fim", "id"}
        ' CObj is needed inside If so the Nothing branch stays a null Object. Without it, If(cond,
        ' aDate, Nothing) is typed Date and would save the default Date instead of NULL. The last
        ' value, the leave code box, equals txtCodigoPrincipal after LocalizarAfastamento, so an
        ' update keeps the row's id.
        Dim valores() As Object = {If(rbColaborador.Checked, pessoa, Nothing), If(rbAutonomo.Checked, pessoa, Nothing), txtDataAfastamento.Value.Date,
                                   If(comRetorno, CObj(txtDataRetorno.Value.Date), Nothing), If(comRetorno, CObj(txtDataUltimoDiaAfastamento.Value.Date), Nothing),
                                   If(chkEncerrar.Checked, 1, 0), cmbMotivo.SelectedValue, cmbMotivo.Text, Numero(txtIdSefip.Text), txtObservacao.Text,
                                   If(chkBaseAdicionalNoturno.Checked, "S", "N"),
                                   If(acidente, CObj(txtDataAcidente.Value.Date), Nothing), CodigoCombo(cmbTipoAcidente),
                                   If(txtHoraAcidente.MaskCompleted, txtHoraAcidente.Text, Nothing), If(txtHoraAntesAcidente.MaskCompleted, txtHoraAntesAcidente.Text, Nothing),
                                   CodigoCombo(cmbTipoCAT), If(txtDataObito.Checked, "S", "N"), If(txtDataObito.Checked, CObj(txtDataObito.Value.Date), Nothing),
                                   If(chkComunicadoPolicia.Checked, "S", "N"), CodigoCombo(cboIniciativaCAT), CodigoCombo(cmbTipoLocalAcidente), CodigoCombo(cboParteAtiginda),
                                   Numero(txtIdParteAtingida.Text), Numero(txtIdAgente.Text), Numero(txtIdGeradora.Text), CodigoCombo(cmbAcidente),
                                   txtMedico.Text, txtCrm.Text, If(cmbEstado.SelectedIndex >= 0, cmbEstado.Text, Nothing), Numero(txtIdCid.Text),
                                   CodigoCombo(cmbTipo), If(cmbTipo.SelectedIndex >= 0, CObj(txtDataInicio.Value.Date), Nothing), If(cmbTipo.SelectedIndex >= 0, CObj(txtDataFim.Value.Date), Nothing),
                                   CInt(txtCodigoAfastamento.Text)}
        Dim sql As String
        If txtCodigoPrincipal.Text = "" Then
            ' The insert lists every column and binds them in order, giving VALUES (@p0, @p1, ...,
            ' @p33).
            sql = "INSERT INTO `afastamento` (`" & String.Join("`, `", colunas) & "`) VALUES (" & String.Join(", ", colunas.Select(Function(c, i) "@p" & i)) & ")"
        Else
            ' The update sets all 34 columns from @p0 to @p33. Its key is @p34, which is why the
            ' loaded row's id is appended as the 35th value on the next line.
            sql = "UPDATE `afastamento` SET " & String.Join(", ", colunas.Select(Function(c, i) "`" & c & "` = @p" & i)) & " WHERE `id` = @p" & colunas.Length
            valores = valores.Concat({CObj(CInt(txtCodigoPrincipal.Text))}).ToArray()
        End If
        ' On failure the method stops before events are queued and before Localizar clears the
        ' form, so the typed data stays on screen.
        If Not ExecutarParametros(sql, valores) Then
            MsgBox("Problemas ao salvar o afastamento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If
        ' txtCodigoPrincipal is set only by LocalizarAfastamento, so it is still empty right after
        ' an insert. Saving an edited leave queues no event.
        If txtCodigoPrincipal.Text = "" And rbColaborador.Checked Then
            GravarEventoESocial("S-2230 - Afastamento Temporário.", CInt(txtCodigoAfastamento.Text))
            If acidente Then GravarEventoESocial("S-2210 - Comunicação de Acidente de Trabalho.", CInt(txtCodigoAfastamento.Text))
        End If
        MsgBox("Afastamento salvo com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
        ' Reloading clears the form, refills the worker's list and fetches the next free code, so
        ' the saved leave shows in the list and is no longer in editing mode.
        Localizar(CDbl(txtCodigoColaborador.Text))
    End Sub

    ''' <summary>Queues the leave's eSocial event; identificador is the afastamento id.</summary>
    Private Sub GravarEventoESocial(ByVal evento As String, ByVal idAfastamento As Integer)
        Dim rs As ADODB.Recordset = Nothing
        ' The event id is worked out the same way as BuscarCodigo: MAX(id)+1, or 1 when the table
        ' is empty. If this query fails, the method returns without writing.
        If Not Consultar("SELECT IFNULL(MAX(`id`), 0) + 1 AS id FROM `eventosEsocial`", rs) Then Exit Sub
        ' @p0 to @p6 follow the column list in order. The event text gets the worker's name
        ' appended, for example "S-2230 - Afastamento Temporário. - " followed by the name, and
        ' info_complementar is always the literal 'AFASTAMENTO'.
        ExecutarParametros("INSERT INTO `eventosEsocial` (`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`, `info_complementar`) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 'AFASTAMENTO')",
                           rs.Fields("id").Value, evento & " - " & txtNome.Text.Trim, ModPrincipal.eSocialPendenteEnvio, Now, ModPrincipal.getEmpresa(), ModPrincipal.GetGUID(), idAfastamento)
    End Sub

    Private Sub Excluir()
        ' Only a leave picked from the list can be deleted, because that is what fills
        ' txtCodigoPrincipal.
        If txtCodigoPrincipal.Text = "" Then
            MsgBox("Selecione na lista o afastamento a excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        ' A YesNo box returns only Yes or No, so any answer but No goes on to delete.
        If MsgBox("Deseja realmente excluir esse afastamento?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir afastamento") = MsgBoxResult.No Then Exit Sub
        ExecutarParametros("DELETE FROM `afastamento` WHERE `id` = @p0", CInt(txtCodigoPrincipal.Text))
        ' The worker is reloaded whether or not the delete succeeded. Localizar clears the form,
        ' so the deleted leave no longer stays loaded for editing.
        Localizar(CDbl(txtCodigoColaborador.Text))
    End Sub

    ''' <summary>Lists the leaves of the worker shown, newest first.</summary>
    Private Sub LocalizarAfastamentoAtuais()
        Dim rs As ADODB.Recordset = Nothing
        ' MySQL's DATEDIFF returns end minus start in days, so a leave starting on the 1st with
        ' return on the 16th shows 15. It is NULL when dataRetorno is NULL. The LEFT JOIN keeps
        ' leaves with no SEFIP row, and id breaks ties between leaves with the same start date.
        Dim sql As String = "SELECT a.id, a.dataAfastamento, a.descricao_motivo, s.codigo, a.dataRetorno, DATEDIFF(a.dataRetorno, a.dataAfastamento) AS dias " &
                            "FROM `afastamento` a LEFT JOIN `sefip` s ON s.id = a.id_sefip " &
                            "WHERE a." & If(rbColaborador.Checked, "id_colaborador", "id_autonomo") & " = @p0 ORDER BY a.dataAfastamento DESC, a.id DESC"
        ' The list is emptied before the query, so a failed query leaves it empty rather than
        ' showing the previous worker's leaves.
        lv.Items.Clear()
        If Not ConsultarParametros(sql, rs, Val(txtCodigoColaborador.Text)) Then Exit Sub
        Do Until rs.EOF
            ' The id is shown with five digits, so 42 becomes "00042". lv_Click turns it back into
            ' 42 with CDbl, so the padding does not affect the lookup.
            Dim item As ListViewItem = lv.Items.Add(Format(rs.Fields("id").Value, "00000"))
            item.SubItems.Add(Format(rs.Fields("dataAfastamento").Value, "dd/MM/yyyy"))
            ' Appending "" turns a DBNull field into an empty string, for example a missing SEFIP
            ' code from the LEFT JOIN.
            item.SubItems.Add(rs.Fields("descricao_motivo").Value & "")
            item.SubItems.Add(rs.Fields("codigo").Value & "")
            item.SubItems.Add(If(IsDBNull(rs.Fields("dataRetorno").Value), "", Format(rs.Fields("dataRetorno").Value, "dd/MM/yyyy")))
            item.SubItems.Add(rs.Fields("dias").Value & "")
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>The code of a new leave: the highest id plus one.</summary>
    Private Sub BuscarCodigo()
        Dim rs As ADODB.Recordset = Nothing
        ' IFNULL makes an empty table give 1. If the query fails, the box keeps whatever it held.
        If Consultar("SELECT IFNULL(MAX(`id`), 0) + 1 AS codigo FROM `afastamento`", rs) Then txtCodigoAfastamento.Text = rs.Fields("codigo").Value.ToString
    End Sub

    ''' <summary>Loads a leave of the list into every tab, for editing or deleting.</summary>
    Public Sub LocalizarAfastamento(ByVal id As Double)
        Dim rs As ADODB.Recordset = Nothing
        ' An id with no row leaves every field as it was.
        If Not ConsultarParametros("SELECT * FROM `afastamento` WHERE `id` = @p0", rs, id) OrElse rs.EOF Then Exit Sub
        txtCodigoAfastamento.Text = rs.Fields("id").Value.ToString
        ' Filling txtCodigoPrincipal puts the form in editing mode: Salvar will UPDATE this row
        ' and Excluir is allowed.
        txtCodigoPrincipal.Text = rs.Fields("id").Value.ToString
        txtDataAfastamento.Value = rs.Fields("dataAfastamento").Value
        ' When this changes the selection, cmbMotivo_SelectedIndexChanged refills the three SEFIP
        ' boxes from the chosen motivo.
        cmbMotivo.SelectedValue = rs.Fields("id_motivo").Value
        ' Setting Checked fires chkEncerrar_CheckedChanged, which enables or disables the two
        ' return dates to match.
        chkEncerrar.Checked = (rs.Fields("encerrar").Value = 1)
        ' The day count is rebuilt from the stored dates, so a start on the 1st and a return on
        ' the 11th gives "10", the same figure as the list's dias column.
        txtDias.Text = ""
        If Not IsDBNull(rs.Fields("dataRetorno").Value) Then
            txtDataRetorno.Value = rs.Fields("dataRetorno").Value
            ' Salvar writes dataRetorno and data_fim_afastamento together, so this field is read
            ' whenever dataRetorno is present.
            txtDataUltimoDiaAfastamento.Value = rs.Fields("data_fim_afastamento").Value
            txtDias.Text = DateDiff(DateInterval.Day, rs.Fields("dataAfastamento").Value, rs.Fields("dataRetorno").Value).ToString
        End If
        txtObservacao.Text = rs.Fields("observacao").Value & ""
        ' mesmo_motivo is stored from chkBaseAdicionalNoturno as "S" or "N", and only "S" checks
        ' it again.
        chkBaseAdicionalNoturno.Checked = (rs.Fields("mesmo_motivo").Value & "" = "S")
        ' A NULL date leaves the picker at its previous value, because a date picker cannot hold
        ' an empty value.
        If Not IsDBNull(rs.Fields("data_acidente").Value) Then txtDataAcidente.Value = rs.Fields("data_acidente").Value
        ' SelecionarCodigo first clears the selection, so a NULL code leaves the combo empty.
        SelecionarCodigo(cmbTipoAcidente, rs.Fields("codigo_tipoAcidente").Value)
        txtHoraAcidente.Text = rs.Fields("hora_acidente").Value & ""
        txtHoraAntesAcidente.Text = rs.Fields("hora_trabalhadas").Value & ""
        SelecionarCodigo(cmbTipoCAT, rs.Fields("codigo_tipoCat").Value)
        txtDataObito.Checked = (rs.Fields("houve_obito").Value & "" = "S")
        If Not IsDBNull(rs.Fields("data_obito").Value) Then txtDataObito.Value = rs.Fields("data_obito").Value
        chkComunicadoPolicia.Checked = (rs.Fields("comunicado_policial").Value & "" = "S")
        SelecionarCodigo(cboIniciativaCAT, rs.Fields("codigo_iniciativaCat").Value)
        SelecionarCodigo(cmbTipoLocalAcidente, rs.Fields("codigo_localAcidente").Value)
        SelecionarCodigo(cboParteAtiginda, rs.Fields("codigo_lateralidadeAtingida").Value)
        SelecionarCodigo(cmbAcidente, rs.Fields("acidente_transito").Value)
        ' Val("") is 0, and BuscarDescricao treats 0 as "none" and empties the boxes without
        ' querying.
        LocalizarParteAtingida(Val(rs.Fields("codigo_parteAtingida").Value & ""))
        LocalizarAgente(Val(rs.Fields("codigo_agenteCausadoro").Value & ""))
        LocalizarGeradora(Val(rs.Fields("codigo_geradoraAcidente").Value & ""))
        txtMedico.Text = rs.Fields("medico").Value & ""
        txtCrm.Text = rs.Fields("crm").Value & ""
        ' FindStringExact returns -1 when no item has this text, which clears the selection.
        cmbEstado.SelectedIndex = cmbEstado.FindStringExact(rs.Fields("descricao_uf_crm").Value & "")
        LocalizarCid(Val(rs.Fields("id_cid").Value & ""))
        SelecionarCodigo(cmbTipo, rs.Fields("tipo_estabilidade").Value)
        If Not IsDBNull(rs.Fields("data_inicial").Value) Then txtDataInicio.Value = rs.Fields("data_inicial").Value
        If Not IsDBNull(rs.Fields("data_fim").Value) Then txtDataFim.Value = rs.Fields("data_fim").Value
    End Sub

    Private Sub lv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.Click
        ' Only the first selected row is loaded. Its text "00042" becomes 42.
        If lv.SelectedItems.Count > 0 Then LocalizarAfastamento(CDbl(lv.SelectedItems(0).Text))
    End Sub

    ''' <summary>The code an item of these lists starts with ("03 - Trajeto" gives 3); Nothing when none is chosen.</summary>
    Private Function CodigoCombo(ByVal cmb As ComboBox) As Object
        ' The code comes from the combo's text, so "09 - Outros" gives 9 and "00 - Empregador"
        ' gives 0.
        If cmb.SelectedIndex < 0 Then Return Nothing
        Return CInt(Strings.Left(cmb.Text, 2))
    End Function

    Private Sub SelecionarCodigo(ByVal cmb As ComboBox, ByVal codigo As Object)
        ' Resetting first means a NULL code, or one no item carries, leaves nothing selected. The
        ' loop does not stop at a match, but the codes in each list are distinct.
        cmb.SelectedIndex = -1
        If IsDBNull(codigo) Then Exit Sub
        For i As Integer = 0 To cmb.Items.Count - 1
            ' A stored 2 matches the item starting "02".
            If CInt(Strings.Left(cmb.Items(i).ToString, 2)) = CInt(codigo) Then cmb.SelectedIndex = i
        Next
    End Sub

    Private Function Numero(ByVal texto As String) As Object
        ' Val reads leading digits and gives 0 for empty or non-numeric text. So "", "0" and "abc"
        ' are saved as NULL, and "00007" as 7.
        If Val(texto) = 0 Then Return Nothing
        Return CInt(Val(texto))
    End Function

    ''' <summary>
    ''' This handles a click on one button and any check change on the other. Switching between
    ''' colaborador and autonomo clears the form, so an id read from one table is not saved under
    ''' the other.
    ''' </summary>
    Private Sub rbColaborador_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbColaborador.Click, rbAutonomo.CheckedChanged
        LimparForm(Me)
    End Sub

    Private Sub chkEncerrar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEncerrar.CheckedChanged
        ' These only change whether the user can edit the dates. CalcularRetorno still writes both
        ' pickers while they are disabled.
        txtDataRetorno.Enabled = chkEncerrar.Checked
        txtDataUltimoDiaAfastamento.Enabled = chkEncerrar.Checked
    End Sub

    ''' <summary>The motivo's SEFIP movement code (motivo_afastamento.codigo_sefip is the sefip id).</summary>
    Private Sub cmbMotivo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMotivo.SelectedIndexChanged
        Dim rs As ADODB.Recordset = Nothing
        txtIdSefip.Text = ""
        txtCodigoSefip.Text = ""
        txtSefip.Text = ""
        ' With no selection or a non-numeric value, the three boxes stay empty. Salvar then saves
        ' id_sefip as NULL through Numero.
        If cmbMotivo.SelectedIndex < 0 OrElse Not IsNumeric(cmbMotivo.SelectedValue) Then Exit Sub
        If ConsultarParametros("SELECT s.id, s.codigo, s.descricao FROM `motivo_afastamento` m INNER JOIN `sefip` s ON s.id = m.codigo_sefip WHERE m.id = @p0", rs, cmbMotivo.SelectedValue) AndAlso Not rs.EOF Then
            ' The SEFIP id is padded to five digits, and Numero turns "00007" back into 7 when
            ' saving.
            txtIdSefip.Text = Format(rs.Fields("id").Value, "00000")
            txtCodigoSefip.Text = rs.Fields("codigo").Value & ""
            txtSefip.Text = rs.Fields("descricao").Value & ""
        End If
    End Sub

    ''' <summary>The last day of the leave is its start plus the days less one; the return, the day after.</summary>
    Private Sub CalcularRetorno()
        ' Worked example: a start on the 10th and 5 days gives a last day on the 14th and a return
        ' on the 15th. A zero or empty count leaves both dates untouched.
        If Val(txtDias.Text) <= 0 Then Exit Sub
        txtDataUltimoDiaAfastamento.Value = txtDataAfastamento.Value.Date.AddDays(Val(txtDias.Text) - 1)
        txtDataRetorno.Value = txtDataAfastamento.Value.Date.AddDays(Val(txtDias.Text))
    End Sub

    ''' <summary>
    ''' Leaving either the day count or the start date recalculates, so the two end dates follow
    ''' whichever was edited last.
    ''' </summary>
    Private Sub txtDias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDias.LostFocus, txtDataAfastamento.LostFocus
        CalcularRetorno()
    End Sub

    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown, txtDataAfastamento.KeyDown
        If e.KeyCode = Keys.Enter Then CalcularRetorno()
    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        SomenteInteger(e.KeyChar, txtDias, False)
    End Sub

    ''' <summary>Opens the search of a lookup table; the pick comes back to the named Localizar method.</summary>
    Private Sub PesquisaSimplesTabela(ByVal metodo As String, ByVal tabela As String, ByVal colunas(,) As String, ByVal colunasLista() As String, ByVal colunasFiltro() As String)
        ' Unlike the worker search, these lists are ordered by id only. The pick comes back to the
        ' Public Localizar method named in metodo.
        Dim frmPesquisa As New Apoio.UI.frmPesquisaSimples
        frmPesquisa.p1FormOrigem = Me
        frmPesquisa.p2MetodoOrigem = metodo
        frmPesquisa.p3Tabela = tabela
        frmPesquisa.p5OrdemListagem = "`id`"
        frmPesquisa.p6Colunas = colunas
        frmPesquisa.p7ColunasLista = colunasLista
        frmPesquisa.p8ColunasFiltro = colunasFiltro
        frmPesquisa.Show(Me)
    End Sub

    ''' <summary>Shows a lookup row's id and description; both empty when the id has no row.</summary>
    Private Sub BuscarDescricao(ByVal tabela As String, ByVal id As Double, ByVal txtId As TextBox, ByVal txtDescricao As TextBox, Optional ByVal txtCodigo As TextBox = Nothing)
        Dim rs As ADODB.Recordset = Nothing
        txtId.Text = ""
        txtDescricao.Text = ""
        If txtCodigo IsNot Nothing Then txtCodigo.Text = ""
        ' An id of 0 skips the query, which is how the clear buttons empty the boxes. OrElse means
        ' rs.EOF is read only after the query has succeeded.
        If id = 0 OrElse Not ConsultarParametros("SELECT * FROM `" & tabela & "` WHERE `id` = @p0", rs, id) OrElse rs.EOF Then Exit Sub
        txtId.Text = rs.Fields("id").Value.ToString
        txtDescricao.Text = rs.Fields("descricao").Value & ""
        ' The codigo_cid column is read only when a third box is given, and only LocalizarCid
        ' passes one.
        If txtCodigo IsNot Nothing Then txtCodigo.Text = rs.Fields("codigo_cid").Value & ""
    End Sub

    Public Sub LocalizarCid(ByVal id As Double)
        ' This is Public because the search form reaches it by the name "LocalizarCid". The same
        ' holds for the three methods below.
        BuscarDescricao("cid", id, txtIdCid, txtDescrCid, txtCodCid)
    End Sub

    Public Sub LocalizarParteAtingida(ByVal id As Double)
        BuscarDescricao("parte_atingida", id, txtIdParteAtingida, txtParteAtingida)
    End Sub

    Public Sub LocalizarAgente(ByVal id As Double)
        BuscarDescricao("agente_causador", id, txtIdAgente, txtAgente)
    End Sub

    Public Sub LocalizarGeradora(ByVal id As Double)
        BuscarDescricao("geradora_acidente", id, txtIdGeradora, txtGeradora)
    End Sub

    Private Sub btPesqCID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqCID.Click
        ' The string must match the Public method's name exactly, or the pick cannot reach this
        ' form.
        PesquisaSimplesTabela("LocalizarCid", "cid", cidPesqP6, cidPesqP7, cidPesqP8)
    End Sub

    Private Sub btPesqParteAtingida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqParteAtingida.Click
        PesquisaSimplesTabela("LocalizarParteAtingida", "parte_atingida", parteAtingidaPesqP6, parteAtingidaPesqP7, parteAtingidaPesqP8)
    End Sub

    Private Sub btPesqAgente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqAgente.Click
        PesquisaSimplesTabela("LocalizarAgente", "agente_causador", agenteCasaudorPesqP6, agenteCasaudorPesqP7, agenteCasaudorPesqP8)
    End Sub

    Private Sub btPesqGeradora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqGeradora.Click
        PesquisaSimplesTabela("LocalizarGeradora", "geradora_acidente", geradoraAcidentePesqP6, geradoraAcidentePesqP7, geradoraAcidentePesqP8)
    End Sub

    Private Sub btLimpaCID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimpaCID.Click
        ' Passing 0 makes BuscarDescricao empty the three CID boxes. Salvar then saves id_cid as
        ' NULL.
        LocalizarCid(0)
    End Sub

    Private Sub btLimparParteAtingida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimparParteAtingida.Click
        LocalizarParteAtingida(0)
    End Sub

    Private Sub btLimpaAgente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimpaAgente.Click
        LocalizarAgente(0)
    End Sub

    Private Sub btLimpaGeradora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimpaGeradora.Click
        LocalizarGeradora(0)
    End Sub

End Class
