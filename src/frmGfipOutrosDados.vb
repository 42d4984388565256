' Collects additional data for one competence period and hands it, converted, to the owning
' generation form. On load, the competence passed in vCompetencia and the current month and year
' fill the header fields. The two code combos are then filled, and the establishment list is read
' through classMySQL. Numeric boxes send keystrokes to classPrincipal.SomenteDouble and reformat
' themselves on leaving focus, so their text can later be parsed by CDbl. Save runs ValidarCampos,
' copies every field into public fields of the owner frmGfipGeracao and closes, while Cancel
' restores the load-time state through LimparCampos.
Imports ADODB
Imports Modulos

Public Class frmGfipOutrosDados

    ''' <summary>
    ''' Competence text supplied by the caller; it must be set before the form is shown, because
    ''' Load copies it into txtMesAno and LimparCampos copies it again on Cancel.
    ''' </summary>
    Public vCompetencia As String = String.Empty

#Region "EVENTOS DOS BOTÕES DA TOOLBAR"

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

#End Region

#Region "EVENTOS DO FORM"

    Private Sub frmGfipOutrosDados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        txtMesAno.Text = Me.vCompetencia

        ' Period fields hold the month then the four-digit year with no separator, so month 3
        ' gives "03" followed by the year; ValidarCampos relies on this layout, reading two
        ' characters and then four.
        txtPeriodoDe.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")
        txtPeriodoAte.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")

        ' Combos are filled before the list; CarregarPesquisa decides what to load from the radio
        ' button state set in the designer.
        Call carregarOrigem()
        Call carregarCentralizaFGTS()
        Call CarregarPesquisa()

    End Sub

    ''' <summary>
    ''' Each item starts with a two-digit code from Format(n, "00"), so 2 becomes "02"; btSalvar
    ''' takes the first two characters of the selected item back to an integer, so the code must
    ''' stay at the start of the text. FindString("01") selects the first item beginning with "01".
    ''' </summary>
    Private Sub carregarOrigem()
        With Me.cmbOrigem
            .Items.Clear()
            .Items.Add(Format(1, "00") & " - (Arrec. de eventos")
            .Items.Add(Format(2, "00") & " - (Patrocínio)")
            .Items.Add(Format(3, "00") & " - (Arrec. de eventos e Patroc.)")
            .SelectedIndex = cmbOrigem.FindString("01")
        End With
    End Sub

    ''' <summary>
    ''' Same two-digit prefix layout as the origin combo; btSalvar reads the code for
    ''' varCentralizaFGTS from the first two characters of the selected item.
    ''' </summary>
    Private Sub carregarCentralizaFGTS()
        With Me.cmbCentralizaFGTS
            .Items.Clear()
            .Items.Add(Format(1, "00") & " - Não centraliza")
            .Items.Add(Format(2, "00") & " - Centralizadora")
            .Items.Add(Format(3, "00") & " - Centralizada")
            .SelectedIndex = cmbOrigem.FindString("01")
        End With
    End Sub

    ''' <summary>
    ''' Each numeric box passes its keystrokes and itself to classPrincipal.SomenteDouble; the
    ''' LostFocus handlers below then normalise whatever text remains.
    ''' </summary>
    Private Sub txtAposent15Anos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAposent15Anos.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtAposent15Anos, False)
    End Sub

    Private Sub txtAposent20Anos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAposent20Anos.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtAposent20Anos, False)
    End Sub

    Private Sub txtAposent25Anos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAposent25Anos.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtAposent25Anos, False)
    End Sub

    Private Sub txtPercentualRec_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentualRec.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtPercentualRec, False)
    End Sub

    Private Sub txtProdRuralFisica_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProdRuralFisica.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtProdRuralFisica, False)
    End Sub

    Private Sub txtProdRuralJuridica_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProdRuralJuridica.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtProdRuralJuridica, False)
    End Sub

    Private Sub txtReceita_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReceita.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtReceita, False)
    End Sub

    Private Sub txtTotalPago_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalPago.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtTotalPago, False)
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    Private Sub txtValorRecolher_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorRecolher.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtValorRecolher, False)
    End Sub

#Region "LOSTFOCUS"
    ''' <summary>
    ''' Empty text becomes "0,00" so the CDbl calls in btSalvar never receive an empty string;
    ''' otherwise the value is parsed and rewritten in the "Standard" format (thousands grouping,
    ''' two decimals in the current culture), so 1234,5 becomes 1.234,50 under a comma-decimal
    ''' culture. The other LostFocus handlers follow the same pattern.
    ''' </summary>
    Private Sub txtAposent15Anos_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAposent15Anos.LostFocus
        If txtAposent15Anos.Text = "" Then
            txtAposent15Anos.Text = "0,00"
        Else
            txtAposent15Anos.Text = Format(CDbl(txtAposent15Anos.Text), "Standard")
        End If
    End Sub

    Private Sub txtAposent20Anos_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAposent20Anos.LostFocus
        If txtAposent20Anos.Text = "" Then
            txtAposent20Anos.Text = "0,00"
        Else
            txtAposent20Anos.Text = Format(CDbl(txtAposent20Anos.Text), "Standard")
        End If
    End Sub

    Private Sub txtAposent25Anos_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAposent25Anos.LostFocus
        If txtAposent25Anos.Text = "" Then
            txtAposent25Anos.Text = "0,00"
        Else
            txtAposent25Anos.Text = Format(CDbl(txtAposent25Anos.Text), "Standard")
        End If
    End Sub

    Private Sub txtPercentualRec_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPercentualRec.LostFocus
        If txtPercentualRec.Text = "" Then
            txtPercentualRec.Text = "0,00"
        Else
            txtPercentualRec.Text = Format(CDbl(txtPercentualRec.Text), "Standard")
        End If
    End Sub

    Private Sub txtProdRuralFisica_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProdRuralFisica.LostFocus
        If txtProdRuralFisica.Text = "" Then
            txtProdRuralFisica.Text = "0,00"
        Else
            txtProdRuralFisica.Text = Format(CDbl(txtProdRuralFisica.Text), "Standard")
        End If
    End Sub

    Private Sub txtProdRuralJuridica_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProdRuralJuridica.LostFocus
        If txtProdRuralJuridica.Text = "" Then
            txtProdRuralJuridica.Text = "0,00"
        Else
            txtProdRuralJuridica.Text = Format(CDbl(txtProdRuralJuridica.Text), "Standard")
        End If
    End Sub

    Private Sub txtReceita_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReceita.LostFocus
        If txtReceita.Text = "" Then
            txtReceita.Text = "0,00"
        Else
            txtReceita.Text = Format(CDbl(txtReceita.Text), "Standard")
        End If
    End Sub

    Private Sub txtTotalPago_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalPago.LostFocus
        If txtTotalPago.Text = "" Then
            txtTotalPago.Text = "0,00"
        Else
            txtTotalPago.Text = Format(CDbl(txtTotalPago.Text), "Standard")
        End If
    End Sub

    Private Sub txtValor_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValor.LostFocus
        If txtValor.Text = "" Then
            txtValor.Text = "0,00"
        Else
            txtValor.Text = Format(CDbl(txtValor.Text), "Standard")
        End If
    End Sub

    Private Sub txtValorRecolher_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValorRecolher.LostFocus
        If txtValorRecolher.Text = "" Then
            txtValorRecolher.Text = "0,00"
        Else
            txtValorRecolher.Text = Format(CDbl(txtValorRecolher.Text), "Standard")
        End If
    End Sub

#End Region

#End Region


    ''' <summary>
    ''' Rebuilds lvRazao: it is always cleared first, but it is filled only when Establishments is
    ''' chosen; for the other option the method returns before querying and the list stays empty.
    ''' The query returns at most one row of empresa.
    ''' </summary>
    Private Sub CarregarPesquisa()
        Dim vSql As String = String.Empty
        Dim vRs As New Recordset

        Try
            lvRazao.Items.Clear()

            If Me.rbEstabelecimentos.Checked = True Then
                vSql = "Select * From " & classPrincipal.mySqlDataBase & ".empresa " & _
                       "Limit 1 "
            Else
                Exit Sub
            End If

            If classMySQL.Consultar(vSql, vRs, True, True) Then
                If vRs.RecordCount > 0 Then

                    While Not vRs.EOF
                        ' The id is padded to five digits, so 42 becomes "00042"; btSalvar
                        ' converts this text back to 42 through CDec.
                        lvRazao.Items.Add(Format(vRs.Fields("id").Value, "00000"))

                        ' Subitems are appended to the item just added, giving the column order
                        ' id, name, CNPJ.
                        lvRazao.Items(lvRazao.Items.Count - 1).SubItems.Add((vRs.Fields("razao_social").Value).ToString)

                        lvRazao.Items(lvRazao.Items.Count - 1).SubItems.Add((vRs.Fields("cnpj_formatado").Value).ToString)


                        vRs.MoveNext()
                    End While
                End If
            End If

            ' The recordset is closed once reading ends, whether or not the query returned rows.
            Try
                If Not vRs Is Nothing Then
                    vRs.Close()
                End If
            Catch ex As Exception
                ' Não desviar o fluxo, pois, em caso de erro, apresenta-se as exceções 
            End Try

        Catch ex As Exception
            ' Any failure in the query or in reading a field lands here, and the list may be left
            ' partly filled.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "MANIPULAÇÃO"

    Private Sub btCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
        LimparCampos()
    End Sub

    ''' <summary>
    ''' Restores the same state as Load and sets every numeric box to zero. Setting
    ''' rbEstabelecimentos.Checked raises CheckedChanged when the value actually changes, which
    ''' reloads the list before the explicit CarregarPesquisa call below.
    ''' </summary>
    Private Sub LimparCampos()
        txtMesAno.Text = Me.vCompetencia
        rbEstabelecimentos.Checked = True

        carregarOrigem()
        carregarCentralizaFGTS()
        CarregarPesquisa()

        txtReceita.Text = "0,00"
        txtValor.Text = "0,00"
        txtProdRuralFisica.Text = "0,00"
        txtProdRuralJuridica.Text = "0,00"
        txtTotalPago.Text = "0,00"
        txtPercentualRec.Text = "0,00"
        txtValorRecolher.Text = "0,00"
        txtAposent15Anos.Text = "0,00"
        txtAposent20Anos.Text = "0,00"
        txtAposent25Anos.Text = "0,00"
        txtPeriodoDe.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")
        txtPeriodoAte.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")

    End Sub

    ''' <summary>
    ''' When the choice moves between the two radio buttons, both handlers fire (one unchecks, one
    ''' checks), so the list is rebuilt on each switch.
    ''' </summary>
    Private Sub rbEstabelecimentos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEstabelecimentos.CheckedChanged
        CarregarPesquisa()
    End Sub

    Private Sub rbTomadores_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTomadores.CheckedChanged
        CarregarPesquisa()
    End Sub

    ''' <summary>
    ''' Returns True only when a row is selected and the start period is not after the end period.
    ''' Each "MMyyyy" text becomes a day-first string "01/MM/yyyy" that is implicitly converted to
    ''' Date, so the comparison works by month and year. For example, start month "05" and end month
    ''' "03" in the same year returns False.
    ''' </summary>
    Public Function ValidarCampos() As Boolean
        Try
            ' Both conversions run before the selection check, so unparseable period text goes
            ' straight to the Catch and shows its message.
            Dim dPeriodoDe As Date = "01/" & Strings.Left(txtPeriodoDe.Text.ToString.Trim, 2) & "/" & Strings.Mid(txtPeriodoDe.Text.ToString.Trim, 3, 4)
            Dim dPeriodoAte As Date = "01/" & Strings.Left(txtPeriodoAte.Text.ToString.Trim, 2) & "/" & Strings.Mid(txtPeriodoAte.Text.ToString.Trim, 3, 4)

            ' The message names an establishment or a service taker, depending on which radio
            ' button is checked.
            If lvRazao.SelectedItems.Count = 0 Then
                If rbEstabelecimentos.Checked = True Then
                    MsgBox("Estabelecimento não selecionado.", MsgBoxStyle.Exclamation, "Processo cancelado")
                    Return False
                Else
                    MsgBox("Tomador não selecionado.", MsgBoxStyle.Exclamation, "Processo cancelado")
                    Return False
                End If
            End If

            If dPeriodoDe > dPeriodoAte Then
                MsgBox("Período inicial maior que o período final.", MsgBoxStyle.Exclamation, "Processo cancelado")
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' The form must be shown with a frmGfipGeracao as Owner; the values are written into that
    ''' form's public fields, and no database write happens here.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Try
            If ValidarCampos() = False Then Exit Sub

            Dim vOutros As frmGfipGeracao = CType(Me.Owner, frmGfipGeracao)

            With vOutros

                ' Only the first selected item is used; CDec followed by ToInt32 turns the padded
                ' text "00042" back into 42.
                .varCodigoRazao = Convert.ToInt32(CDec(lvRazao.SelectedItems(0).Text))
                .varCompetencia = txtMesAno.Text.Trim
                ' These CDbl calls rely on the LostFocus formatting; "Standard" text with grouping
                ' separators parses back under the same culture.
                .varReceita = CDbl(txtReceita.Text.Trim)
                ' Taking the left two characters of "03 - ..." gives "03", which becomes 3.
                .varOrigem = Convert.ToInt32(CDec(Strings.Left(CStr(cmbOrigem.SelectedItem), 2)))
                .varValorCompensacao = CDbl(txtValor.Text.Trim)
                .varPeriodoDe = txtPeriodoDe.Text.ToString.Trim
                .varPeriodoAte = txtPeriodoAte.Text.ToString.Trim
                .varCentralizaFGTS = Convert.ToInt32(CDec(Strings.Left(CStr(cmbCentralizaFGTS.SelectedItem), 2)))
                .varProdRuralFisica = CDbl(txtProdRuralFisica.Text.Trim)
                .varProdRuralJuridica = CDbl(txtProdRuralJuridica.Text.Trim)
                .varCooperativaTotalPago = CDbl(txtTotalPago.Text.Trim)
                .varCooperativaPercentualRec = CDbl(txtPercentualRec.Text.Trim)
                .varCooperativaValorRec = CDbl(txtValorRecolher.Text.Trim)
                .varCooperativaAposent15 = CDbl(txtAposent15Anos.Text.Trim)
                .varCooperativaAposent20 = CDbl(txtAposent20Anos.Text.Trim)
                .varCooperativaAposent25 = CDbl(txtAposent25Anos.Text.Trim)

            End With

            ' The confirmation is shown only after every conversion succeeded; an exception in any
            ' of them skips it and the Close, leaving the form open with its fields intact.
            MsgBox("Dados adicionais gravados com sucesso.", MsgBoxStyle.Information, "Confirmação")

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region
End Class
