''' <summary>
''' Windows form that records health-monitoring entries (ASO and exam data) for one collaborator in
''' the monitoramento_saude table, and adds an S-2220 eSocial event after each save. A collaborator
''' is picked by code or through the shared search form, which is given this form and the name of a
''' public Localizar method. Localizar fills the name and calls HistoricoMonitoramentoSaude to list
''' that collaborator's entries in lv. Clicking an entry loads it through
''' mostrarInformacoesHistorico, which fills txtCodigoPrincipal. Whether that field is filled
''' decides whether Salvar updates or inserts, and whether Excluir may delete. Combo items start
''' with a two-digit code, which Salvar cuts off and stores.
''' </summary>
Public Class frmMonitoramentoSaude
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        ' Each typed character goes to the shared SomenteInteger routine, so the code box is kept
        ' to whole numbers before KeyDown ever looks it up.
        Modulos.classPrincipal.SomenteInteger(e.KeyChar, Me.txtCodigoColaborador, False)
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        Modulos.classPrincipal.LimparForm(Me)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        ' Enter on an empty box clears the whole form through the clear button's handler. Enter on
        ' a numeric code looks the collaborator up. F3 opens the search window from the keyboard.
        If (e.KeyCode = Keys.Enter) Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                ' Suppressing the key stops the Enter from also reaching the text box as a
                ' keystroke while Localizar refills the form.
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf (e.KeyCode = Keys.F3) Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        Modulos.classPrincipal.LimparForm(Me)
    End Sub

    Private Sub PesquisaSimples()
        ' The search window gets the table, its ordering and the column sets, plus this form and
        ' the method name "Localizar", and is shown without blocking.
        Dim frm As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples()

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p5OrdemListagem = "`id`,`nome`"
        frm.p3Tabela = "colaborador"
        frm.p6Colunas = colaboradorPesqP6
        frm.p7ColunasLista = colaboradorPesqP7
        frm.p8ColunasFiltro = colaboradorPesqP8
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Public because its name is handed to the search window. Clearing the whole form first means
    ''' an unknown id leaves every field blank rather than showing the previous collaborator.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        'Rotina de localizacão
        Dim sql As String
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim rs2 As ADODB.Recordset = New ADODB.Recordset

        Modulos.classPrincipal.LimparForm(Me)

        sql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        ' If the query fails, the method returns with the form already cleared and the recordset
        ' unopened, so Close is never reached.
        If Not Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            Exit Sub
        End If

        If rs.RecordCount > 0 Then
            Me.txtNome.Text = CType(rs.Fields("nome").Value, Object).ToString
            ' The id is written back from the row, so the history query that follows always runs
            ' with the stored code.
            Me.txtCodigoColaborador.Text = CType(rs.Fields("id").Value, Object).ToString

            ' Carrega o histórico
            HistoricoMonitoramentoSaude()
        End If

        rs.Close()
    End Sub

    Private Sub frmMonitoramentoSaude_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The fixed lists and the state list are filled once at load. limparCampos refills them
        ' later to drop any selection.
        carregarResultadoASO()
        carregarOrdemExame()
        carregarIndicacaoResultados()
        carregaEstados()
    End Sub

    Private Sub carregarResultadoASO()
        cmbResultadoASO.Items.Clear()
        ' Format(1, "00") gives "01", so the item reads "01 - Apto". The leading two characters
        ' are the code that Salvar stores and that mostrarInformacoesHistorico searches for.
        cmbResultadoASO.Items.Add(Format(1, "00") & " - Apto")
        cmbResultadoASO.Items.Add(Format(2, "00") & " - Inapto")
    End Sub

    Private Sub carregarOrdemExame()
        cmbOrdemExame.Items.Clear()
        cmbOrdemExame.Items.Add(Format(1, "00") & " - Inicial")
        cmbOrdemExame.Items.Add(Format(2, "00") & " - Sequencial")
    End Sub

    Private Sub carregarIndicacaoResultados()
        cmbIndicacaoResultado.Items.Clear()
        cmbIndicacaoResultado.Items.Add(Format(1, "00") & " - Normal")
        cmbIndicacaoResultado.Items.Add(Format(2, "00") & " - Alterado")
        cmbIndicacaoResultado.Items.Add(Format(3, "00") & " - Estável")
        cmbIndicacaoResultado.Items.Add(Format(4, "00") & " - Agravamento")
    End Sub

    Private Sub carregaEstados()
        Dim sql As String = "select * from estado order by id"
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        cboEstado.Items.Clear()
        If Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Do While rs.EOF = False
                    ' Items read like "35 - SP". The code sits in the first two characters and the
                    ' abbreviation starts at the sixth, which is how Salvar splits them back
                    ' apart.
                    cboEstado.Items.Add(Format(rs.Fields("codigo_estado").Value, "00") & " - " & rs.Fields("sigla").Value)

                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If
    End Sub

    Private Sub PesquisaSimplesExameOcupacao()
        Dim frm As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples()

        frm.p1FormOrigem = Me
        ' As with the collaborator search, the chosen row comes back through the public method
        ' named here.
        frm.p2MetodoOrigem = "LocalizarExameOcupacao"
        frm.p3Tabela = "tipoExameOcupacional"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = exameOcupacaoPesqP6
        frm.p7ColunasLista = exameOcupacaoPesqP7
        frm.p8ColunasFiltro = exameOcupacaoPesqP8
        frm.Show(Me)
    End Sub

    Public Sub LocalizarExameOcupacao(ByVal id As Double)
        'Rotina de localizacão
        Dim sql As String = "select descricao from tipoExameOcupacional where id=" & id
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        ' Both boxes are cleared before the query, so an id with no row leaves the exam type empty
        ' instead of stale.
        txtIdExameOcupacional.Text = ""
        txtExameOcupacional.Text = ""

        If Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtIdExameOcupacional.Text = id
                ' Appending "" turns a database null into an empty string instead of failing on
                ' assignment.
                txtExameOcupacional.Text = rs.Fields("descricao").Value & ""
            End If
            rs.Close()
        End If
    End Sub

    Private Sub btPesqExameOcupacional_Click(sender As Object, e As EventArgs) Handles btPesqExameOcupacional.Click
        PesquisaSimplesExameOcupacao()
    End Sub

    Private Sub btPesqProcedimento_Click(sender As Object, e As EventArgs) Handles btPesqProcedimento.Click
        PesquisaSimplesProcedimentoRealizado()
    End Sub

    Private Sub PesquisaSimplesProcedimentoRealizado()
        Dim frm As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples()

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarProcedimentoRealizado"
        frm.p3Tabela = "tipoProcedimentoRealizado"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = procedimentoRealizadoPesqP6
        frm.p7ColunasLista = procedimentoRealizadoPesqP7
        frm.p8ColunasFiltro = procedimentoRealizadoPesqP8
        frm.Show(Me)
    End Sub

    Public Sub LocalizarProcedimentoRealizado(ByVal id As Double)
        'Rotina de localizacão
        Dim sql As String = "select descricao from tipoProcedimentoRealizado where id=" & id
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        ' Same clear-then-fill pattern as LocalizarExameOcupacao, so a missing procedure id leaves
        ' both boxes empty.
        txtIdProcedimento.Text = ""
        txtProcedimento.Text = ""

        If Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtIdProcedimento.Text = id
                txtProcedimento.Text = rs.Fields("descricao").Value & ""
            End If
            rs.Close()
        End If
    End Sub

    Private Sub btLimparExameOcupacional_Click(sender As Object, e As EventArgs) Handles btLimparExameOcupacional.Click
        txtIdExameOcupacional.Text = ""
        txtExameOcupacional.Text = ""
    End Sub

    Private Sub btLimpaProcedimento_Click(sender As Object, e As EventArgs) Handles btLimpaProcedimento.Click
        txtIdProcedimento.Text = ""
        txtProcedimento.Text = ""
    End Sub

    Private Sub Salvar()
        Dim sql As String
        Dim idColaborador As Long

        ' The collaborator code must parse as a whole number. It is parsed once here and reused,
        ' so the SQL never carries the raw text.
        If Not Long.TryParse(txtCodigoColaborador.Text.Trim, idColaborador) Then
            MsgBox("É necessário informar um Colaborador antes de salvar.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' A filled txtCodigoPrincipal means a record loaded from the history list, so the
        ' statement becomes an update. An empty one makes it an insert that uses the same SET
        ' list.
        If txtCodigoPrincipal.Text.Trim <> "" Then
            sql = "update monitoramento_saude set "
        Else
            sql = "insert into monitoramento_saude set "
        End If

        sql += "id_colaborador=" & idColaborador & ","
        sql += "nome='" & txtNome.Text.Replace("'", "''") & "',"
        ' Optional columns are added only when their field has a value, so a blank selection
        ' leaves the column out of the statement entirely.
        If txtIdExameOcupacional.Text.Length > 0 Then
            sql += "tpExameOcup=" & txtIdExameOcupacional.Text & ","
        End If
        sql += "dtAso='" & Format(txtDataASO.Value, "yyyy-MM-dd") & "',"
        sql += "dtProximoExame='" & Format(txtproximoExame.Value, "yyyy-MM-dd") & "',"
        If cmbResultadoASO.Text.Length > 0 Then
            ' Left(..., 2) keeps only the code: "02 - Inapto" is stored as 2.
            sql += "resAso=" & Microsoft.VisualBasic.Left(cmbResultadoASO.SelectedItem, 2) & ","
        End If
        sql += "dtExame='" & Format(txtDataExame.Value, "yyyy-MM-dd") & "',"

        If txtIdProcedimento.Text.Length > 0 Then
            sql += "procRealizado=" & txtIdProcedimento.Text & ","
        End If

        sql += "obsProc='" & Replace(txtObservacao.Text, "'", "''") & "',"

        If cmbOrdemExame.Text.Length > 0 Then
            sql += "ordExame=" & Microsoft.VisualBasic.Left(cmbOrdemExame.SelectedItem, 2) & ","
        End If

        If cmbIndicacaoResultado.Text.Length > 0 Then
            sql += "indResult=" & Microsoft.VisualBasic.Left(cmbIndicacaoResultado.SelectedItem, 2) & ","
        End If

        sql += "nmMed='" & Replace(txtMedico.Text.Trim, "'", "''") & "',"
        sql += "nrCrm='" & Replace(txtCRM.Text.Trim, "'", "''") & "',"

        If cboEstado.Text.Length > 0 Then
            sql += "id_ufCrm=" & Microsoft.VisualBasic.Left(cboEstado.SelectedItem, 2) & ","
            ' For "35 - SP", Left gives 35 for id_ufCrm and Mid from position 6 gives "SP" for
            ' ufCrm.
            sql += "ufCrm='" & Microsoft.VisualBasic.Mid(cboEstado.SelectedItem, 6) & "',"
        End If

        ' Every piece ends with a comma because any optional piece may be last. Dropping the final
        ' one turns "...,nrCrm='X'," into "...,nrCrm='X'" before a WHERE is added.
        If Microsoft.VisualBasic.Right(sql, 1) = "," Then
            sql = Microsoft.VisualBasic.Left(sql, Len(sql) - 1)
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then
            sql += " where id=" & txtCodigoPrincipal.Text
        End If

        Dim rsEvento As ADODB.Recordset
        Dim idEvento As Integer
        Dim sqlEvento As String

        ' A failed write stops here, before the list, the id box or the eSocial event are touched.
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

        ' recupera o ID do registro gravado caso esteja salvando um novo.
        If Not txtCodigoPrincipal.Text.Length > 0 Then
            ' codigo para incluir na lista
            txtCodigoPrincipal.Text = Format(getLastInsertID("monitoramento_saude"), "00000")
            ' A new insert gets its id from getLastInsertID, shown as five digits (42 becomes
            ' "00042"). A row is then appended to lv in the same column order
            ' HistoricoMonitoramentoSaude uses, so the list is not reloaded.
            Dim lLw As New ListViewItem
            lLw = lv.Items.Add(Format(Convert.ToDouble(txtCodigoPrincipal.Text), "00000"))
            lLw.SubItems.Add(Format(txtDataASO.Value, "dd/MM/yyyy"))
            lLw.SubItems.Add(cmbResultadoASO.Text)
            lLw.SubItems.Add(Format(txtDataExame.Value, "dd/MM/yyyy"))
            lLw.SubItems.Add(txtMedico.Text)
        Else
            ' Carrega o histórico
            HistoricoMonitoramentoSaude()
        End If

        ' grava o evento eSocial
        rsEvento = New ADODB.Recordset
        idEvento = 0
        ' The next event id is taken as the current maximum plus one.
        sqlEvento = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
        Modulos.classMySQL.Consultar(sqlEvento, rsEvento, True, True)
        If rsEvento.RecordCount > 0 Then
            Try
                ' On an empty table Max returns null, CInt throws, and the catch leaves 0, so the
                ' first event gets id 1.
                idEvento = CInt(rsEvento.Fields("id").Value)
            Catch ex As Exception
                idEvento = 0
            End Try
        End If
        ' The event insert runs even when the id lookup query did not succeed, because the result
        ' of Consultar is not checked.
        If rsEvento IsNot Nothing Then rsEvento.Close()

        Try
            idEvento = idEvento + 1
            sqlEvento = "insert into eventosEsocial ("
            sqlEvento += "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
            sqlEvento += idEvento & ", "
            sqlEvento += "'S-2220 - Monitoramento da Saúde do Trabalhador. - " & Replace(txtNome.Text.Trim, "'", "''") & "', "
            sqlEvento += "'" & eSocialPendenteEnvio & "', "
            sqlEvento += "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sqlEvento += getEmpresa() & ", "
            sqlEvento += "'" & GetGUID() & "', "
            ' CLng drops the padding, so "00042" is stored as identificador 42. This links the
            ' event to the monitoramento_saude row.
            sqlEvento += "'" & CLng(txtCodigoPrincipal.Text) & "', "
            sqlEvento += "'MONITORAMENTO_SAUDE') "
            If Modulos.classMySQL.Executar(sqlEvento, True, True, 0) = False Then
                ' The monitoring record is already committed at this point, so both failure
                ' messages say it was saved and only the event is missing.
                MsgBox("Monitoramento salvo, mas não foi possível gravar o evento eSocial.", MsgBoxStyle.Exclamation, "eSocial")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Monitoramento salvo, mas não foi possível gravar o evento eSocial: " & ex.Message, MsgBoxStyle.Exclamation, "eSocial")
            Exit Sub
        End Try

        MsgBox("Monitoramento salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")

        ' Only the entry fields are reset. The collaborator and their history list stay, so
        ' another entry can be added straight away.
        limparCampos()
    End Sub

    Private Sub Excluir()
        Dim sql As String

        ' Deleting needs an entry loaded from the history list, since txtCodigoPrincipal is the
        ' only source of the id.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um Monitoramento antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse Monitoramento?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir Afastamento") = MsgBoxResult.No Then
            Exit Sub
        End If

        sql = "delete from monitoramento_saude where id=" & txtCodigoPrincipal.Text

        ' The result of Executar is not checked, so the form is cleared and the success message
        ' shown whatever the outcome.
        Modulos.classMySQL.Executar(sql, True, True, 0)

        Modulos.classPrincipal.LimparForm(Me)

        MsgBox("Monitoramento excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    Private Sub btAdicionar_Click(sender As Object, e As EventArgs) Handles btAdicionar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub lv_Click(sender As Object, e As EventArgs) Handles lv.Click
        ' SubItems(0) is the item's own text, the padded id: "00042" converts to 42 for the
        ' lookup.
        For Each itmx As ListViewItem In lv.SelectedItems
            mostrarInformacoesHistorico(itmx.SubItems(0).Text)
        Next
    End Sub

    Private Sub mostrarInformacoesHistorico(ByVal id_monitoramento As Double)
        Dim frm As New Apoio.UI.frmAguarde
        ' The form stays disabled while the wait window is shown, so no other click can act on
        ' half-loaded fields. It is re-enabled at the end, whether or not a row was found.
        Me.Enabled = False
        frm.Show(Me)

        Dim sql As String = "select * from monitoramento_saude where id=" & id_monitoramento
        Dim rs As New ADODB.Recordset
        If Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigoPrincipal.Text = Format(rs.Fields("id").Value, "00000")
                txtCodigoColaborador.Text = rs.Fields("id_colaborador").Value
                txtNome.Text = rs.Fields("nome").Value
                txtDataASO.Value = Format(rs.Fields("dtAso").Value, "dd/MM/yyyy")
                txtDataExame.Value = Format(rs.Fields("dtExame").Value, "dd/MM/yyyy")
                txtproximoExame.Value = Format(rs.Fields("dtProximoExame").Value, "dd/MM/yyyy")
                txtObservacao.Text = rs.Fields("obsProc").Value

                If Not IsDBNull(rs.Fields("resAso").Value) Then
                    ' For a stored value of 2, FindString looks for "02 - " and selects the "02 -
                    ' Inapto" item. A code with no match yields -1, which leaves nothing selected.
                    cmbResultadoASO.SelectedIndex = cmbResultadoASO.FindString(Format(rs.Fields("resAso").Value, "00") & " - ")
                End If

                If Not IsDBNull(rs.Fields("ordExame").Value) Then
                    cmbOrdemExame.SelectedIndex = cmbOrdemExame.FindString(Format(rs.Fields("ordExame").Value, "00") & " - ")
                End If

                If Not IsDBNull(rs.Fields("indResult").Value) Then
                    cmbIndicacaoResultado.SelectedIndex = cmbIndicacaoResultado.FindString(Format(rs.Fields("indResult").Value, "00") & " - ")
                End If

                If Not IsDBNull(rs.Fields("id_ufCrm").Value) Then
                    ' The state combo is set by text built from the two stored columns, not by
                    ' index.
                    cboEstado.Text = rs.Fields("id_ufCrm").Value & " - " & rs.Fields("ufCrm").Value
                End If

                txtMedico.Text = rs.Fields("nmMed").Value
                txtCRM.Text = rs.Fields("nrCrm").Value

                If Not IsDBNull(rs.Fields("tpExameOcup").Value) Then
                    ' The exam type and procedure descriptions are fetched through the same
                    ' routines the search windows call back, which also fill the id boxes.
                    LocalizarExameOcupacao(CDbl(rs.Fields("tpExameOcup").Value.ToString))
                End If

                If Not IsDBNull(rs.Fields("procRealizado").Value) Then
                    LocalizarProcedimentoRealizado(CDbl(rs.Fields("procRealizado").Value.ToString))
                End If
            End If
        End If

        frm.Close()
        Me.Enabled = True
    End Sub

    Private Sub HistoricoMonitoramentoSaude()
        ' Carrega o histórico
        Dim lw As New ListViewItem
        Dim sql As String
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim idColaborador As Long

        ' The list is emptied before the code is checked, so an invalid or blank collaborator code
        ' leaves no stale history.
        lv.Items.Clear()
        If Not Long.TryParse(txtCodigoColaborador.Text.Trim, idColaborador) Then
            Exit Sub
        End If

        sql = "SELECT * "
        sql += "FROM monitoramento_saude "
        sql += "WHERE id_colaborador = " & idColaborador
        If Modulos.classMySQL.Consultar(sql, rs, True, True) Then
            Do While rs.EOF = False
                ' Columns are id, ASO date, ASO result, exam date and doctor, in the same order
                ' Salvar uses when it appends a new row.
                lw = lv.Items.Add(Format(rs.Fields("id").Value, "00000"))
                lw.SubItems.Add(Format(rs.Fields("dtAso").Value, "dd/MM/yyyy"))

                If Not IsDBNull(rs.Fields("resAso").Value) Then
                    ' A stored result of 1 shows as "01 - Apto". Any other non-null value shows as
                    ' "02 - Inapto", and null shows as blank.
                    If rs.Fields("resAso").Value = 1 Then
                        lw.SubItems.Add("01 - Apto")
                    Else
                        lw.SubItems.Add("02 - Inapto")
                    End If
                Else
                    lw.SubItems.Add("")
                End If

                lw.SubItems.Add(Format(rs.Fields("dtExame").Value, "dd/MM/yyyy"))
                lw.SubItems.Add(rs.Fields("nmMed").Value & "")

                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

    Private Sub limparCampos()
        txtCodigoPrincipal.Text = ""
        ' The date pickers are reset to the current date rather than emptied.
        txtDataASO.Value = Now
        txtDataExame.Value = Now
        txtObservacao.Text = ""
        txtIdExameOcupacional.Text = ""
        txtExameOcupacional.Text = ""
        txtMedico.Text = ""
        txtCRM.Text = ""
        txtIdProcedimento.Text = ""
        txtProcedimento.Text = ""

        ' Refilling the combos clears their items and with them any selected value, so the next
        ' save leaves those columns out unless they are chosen again.
        carregarResultadoASO()
        carregarOrdemExame()
        carregarIndicacaoResultados()
        carregaEstados()
    End Sub
End Class
