' Drives the employee part of a termination form. An employee is chosen by typing a code or
' through a search window, which gets this form and the name of a public lookup method. The lookup
' fills in the admission date, salary and monthly hours. It then checks CIPA stability and works
' out the notice days, in that order, because the notice calculation reads the fields the lookup
' has just filled. The dismissal reason is looked up the same way. On load, the form sets today's
' payment date and fills the state and notice-type lists.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Partial Public Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
        zerarCampos()
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        imprimir()
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' The search window receives this form and the method name "Localizar", so the method that
    ''' takes the chosen id must stay public and keep that name and signature.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "Localizar"
        x.p3Tabela = "colaborador"
        x.p5OrdemListagem = "`id`,`nome`"
        x.p6Colunas = colaboradorPesqP6
        x.p7ColunasLista = colaboradorPesqP7
        x.p8ColunasFiltro = colaboradorPesqP8
        x.Show(Me)
    End Sub

    ''' <summary>
    ''' Clears the form before querying, so an id with no matching row leaves the form empty. Only
    ''' the first row is read, and the code is shown zero-padded, so 42 becomes "00042".
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim sql As String
        Dim rs As New Recordset
        Call LimparForm(Me)
        sql = "SELECT * FROM `colaborador` WHERE `id` = " & id & " "
        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigoPrincipal.Text = Format(id, "00000")
                txtDataAdmissao.Value = Format(rs.Fields("data_admissao").Value, "yyyy-MM-dd")
                txtNome.Text = rs.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = rs.Fields("id").Value.ToString
                txtSalario.Text = Format(rs.Fields("salario_base").Value.ToString, "Standard")
                txtHoraMes.Text = CStr(rs.Fields("horas_mes").Value)

                ' Both steps must run after the fields are set, because calcularTempoServico reads
                ' txtDataAdmissao and checks that txtCodigoColaborador is not empty.
                verificarEstabilidadeCipa(id)
                calcularTempoServico()
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Counts completed years between admission and a date built from the admission day in the
    ''' dismissal month and year. The day is clamped to that month's length. For example, admission
    ''' 31/01/2015 with dismissal in 02/2020 gives 29/02/2020, which is about 5.08 years, so anos =
    ''' 5 and the earned notice is 15 days.
    ''' </summary>
    Private Sub calcularTempoServico()

        Dim ano As String
        Dim mes As String
        Dim dia As String

        ano = Year(txtDataDemissao.Value)
        mes = Month(txtDataDemissao.Value)

        Dim estring As String
        Dim edataNova As Date
        Dim ediferenca As TimeSpan
        Dim edataOriginal As Date
        Dim edias As Double
        Dim anos As Integer

        If txtCodigoColaborador.Text.Length > 0 Then
            edataOriginal = txtDataAdmissao.Value

            ' Clamping keeps a day like 31 valid in shorter months, so CDate does not receive a
            ' date that does not exist.
            dia = Math.Min(edataOriginal.Day, Date.DaysInMonth(CInt(ano), CInt(mes)))

            estring = dia & "/" & mes & "/" & ano

            edataNova = CDate(estring)

            ediferenca = edataNova - edataOriginal
            ' Dividing by 365 ignores leap days. Abs keeps the result non-negative when the
            ' dismissal date comes before admission.
            edias = Math.Abs(ediferenca.TotalDays / 365)
        Else
            edias = 0
        End If

        anos = CInt(Int(edias))

        '------a cada ano adquirido o colaborador ganha 3 dias de aviso prévio.

        txtAvisoTempo.Text = CInt(anos * 3)

        ' A notice type whose item starts with "05" adds 30 paid days. In the example above, the
        ' total becomes 15 + 30 = 45. Any other type, or no type at all, adds 0.
        If cmb_tipo_aviso.Text.Trim.Length > 0 Then
            If Strings.Left(cmb_tipo_aviso.SelectedItem, 2) = "05" Then
                txtAvisoPago.Text = 30
            Else
                txtAvisoPago.Text = 0
            End If
        Else
            txtAvisoPago.Text = 0
        End If

        txtTotalAviso.Text = Int(txtAvisoTempo.Text) + Int(txtAvisoPago.Text)

    End Sub

    ''' <summary>
    ''' Uses only the newest CIPA row (highest id). Both labels are reset first, so an employee
    ''' without rows, or a failed query, shows no stability.
    ''' </summary>
    Private Sub verificarEstabilidadeCipa(ByVal codigoColaborador As Integer)
        Dim sql As String
        Dim rs As New Recordset
        Dim comparacaoDatas As Integer
        Dim nova As Date
        Dim dataHoje As Date = Date.Now
        txtEstabilidadeCipa.Text = "Colaborador não tem estabilidade CIPA"
        txtDataEstabilidade.Text = ""
        sql = "SELECT * FROM `cipa` WHERE `id_colaborador` = " & codigoColaborador & " ORDER BY `id` DESC "
        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                nova = rs.Fields("dataEstabilidade").Value.ToString
                comparacaoDatas = DateTime.Compare(dataHoje, nova)
                ' Compare returns less than 1 when today is on or before the stability date, so
                ' stability still holds on its final day.
                If comparacaoDatas < 1 Then
                    txtEstabilidadeCipa.Text = "Colaborador com estabilidade CIPA"
                    txtDataEstabilidade.Text = Format(rs.Fields("dataEstabilidade").Value, "dd/MM/yyyy")
                Else
                    txtEstabilidadeCipa.Text = "Colaborador não tem estabilidade CIPA"
                    txtDataEstabilidade.Text = ""
                End If
            End If
            rs.Close()
        End If
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    ''' <summary>
    ''' Enter on an empty code clears the form, and Enter on a numeric code runs the lookup with the
    ''' key suppressed. F3 opens the search window instead.
    ''' </summary>
    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown

        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If

    End Sub

    Private Sub FrmCadastroRescisao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim data As Date = Date.Now
        ' The payment date defaults to today as dd/MM/yyyy text.
        txtDataPagamento.Text = Format(data, "dd/MM/yyyy")
        CarregarEstado()
        CarregarTipoAviso()
    End Sub

    Private Sub txtCodigoMotivo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoMotivo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoMotivo, False)
    End Sub

    Private Sub txtCodigoMotivo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoMotivo.KeyDown

        If e.KeyCode = Keys.Enter Then
            If txtCodigoMotivo.Text.Trim = "" Then
                btLimparMotivo.PerformClick()
            ElseIf IsNumeric(txtCodigoMotivo.Text) Then
                e.SuppressKeyPress = True
                LocalizarMotivoDesligamento(txtCodigoMotivo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesMotivoDesligamento()
        End If
    End Sub

    Private Sub btPesMotivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesMotivo.Click
        PesquisaSimplesMotivoDesligamento()
    End Sub

    Private Sub btLimparMotivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparMotivo.Click
        txtCodigoMotivo.Text = ""
        txtDescrMotivo.Text = ""
    End Sub

    ''' <summary>
    ''' The search window calls back LocalizarMotivoDesligamento by name, so that method must stay
    ''' public.
    ''' </summary>
    Private Sub PesquisaSimplesMotivoDesligamento()
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "LocalizarMotivoDesligamento"
        x.p3Tabela = "motivo_desligamento"
        x.p5OrdemListagem = "`id`,`descricao`"
        x.p6Colunas = motivoDesligamentoPesqP6
        x.p7ColunasLista = motivoDesligamentoPesqP7
        x.p8ColunasFiltro = motivoDesligamentoPesqP8
        x.Show(Me)
    End Sub

    ''' <summary>
    ''' Clears the code and description first, so an unknown id leaves both blank. It then refocuses
    ''' and selects the code so another one can be typed straight away.
    ''' </summary>
    Public Sub LocalizarMotivoDesligamento(ByVal id As Double)
        Dim rs As New Recordset, sql As String
        sql = "SELECT `descricao` FROM `motivo_desligamento` WHERE `id`=" & id
        txtCodigoMotivo.Text = ""
        txtDescrMotivo.Text = ""
        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigoMotivo.Text = Format(id, "00000")
                ' Concatenating with "" turns a null description into an empty string before CStr.
                txtDescrMotivo.Text = CStr(rs.Fields("descricao").Value & "")
            End If
            rs.Close()
        End If
        txtCodigoMotivo.Focus()
        txtCodigoMotivo.SelectAll()
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' The list is cleared before reloading, so repeated calls do not duplicate entries. Each item
    ''' is the code padded to two digits plus the abbreviation, so code 5 becomes "05 - " followed
    ''' by the abbreviation.
    ''' </summary>
    Private Sub CarregarEstado()

        Dim sql As String
        Dim rs As New Recordset
        sql = "SELECT `codigo_estado`,`sigla` FROM `estado` ORDER BY `sigla`"
        cboEstado.Items.Clear()
        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                Do While rs.EOF = False
                    cboEstado.Items.Add(Format(rs.Fields("codigo_estado").Value, "00") & " - " & rs.Fields("sigla").Value)
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the CRM number field to integer keystrokes through the same helper used for the code
    ''' fields.
    ''' </summary>
    Private Sub txtNumeroCRM_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroCRM.KeyPress
        SomenteInteger(e.KeyChar, txtNumeroCRM, False)
    End Sub

End Class
