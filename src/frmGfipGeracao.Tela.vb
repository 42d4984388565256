' Collects the settings for generating a SEFIP export file and hands them to GeracaoDeArquivo. The
' form fills four combo boxes with coded options and takes a competence month (MMyyyy) and an
' output path. On Gerar, GravarParametrosGeracao inserts a geracao_sefip row and its parameter
' row. ParametrosParaArquivo then reads the newest generation back as strings and passes them on
' in a fixed order. The form shares varID and the var* parameter values with the additional data
' form. Limpar must have loaded the combos first, because later code reads each option's code from
' the start of its Text.
Imports Modulos

Partial Public Class frmGfipGeracao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each item is a zero-padded code, then " - ", then a label. Later code reads the code back
    ''' with Strings.Left, so the code must stay first and keep its width: two characters here,
    ''' three in cboRecolhimento.
    ''' </summary>
    Private Sub CarregarTipoFolha()
        cboTipoFolha.Items.Clear()
        cboTipoFolha.Items.Add(Format(1, "00") & " - Folha Mensal")
        cboTipoFolha.Items.Add(Format(2, "00") & " - 13º Salário")
        ' FindString matches by prefix, so "01" selects "01 - Folha Mensal". If no item starts
        ' with the string, it returns -1 and the selection is cleared.
        cboTipoFolha.SelectedIndex = cboTipoFolha.FindString("01")
    End Sub

    Private Sub CarregarTipoRecolhimento()
        cboTipoRecolhimento.Items.Clear()
        cboTipoRecolhimento.Items.Add(Format(1, "00") & " - GRF no prazo")
        cboTipoRecolhimento.Items.Add(Format(2, "00") & " - GRF em atraso")
        cboTipoRecolhimento.Items.Add(Format(3, "00") & " - GRF em atraso – Ação Fiscal")
        cboTipoRecolhimento.Items.Add(Format(5, "00") & " - Individualização")
        cboTipoRecolhimento.Items.Add(Format(6, "00") & " - Individualização – Ação Fiscal")
        ' Setting SelectedIndex raises SelectedIndexChanged, so the late-payment date controls are
        ' enabled or disabled to match the code selected here.
        cboTipoRecolhimento.SelectedIndex = cboTipoRecolhimento.FindString("01")
    End Sub

    Private Sub CarregarRecolhimento()
        cboRecolhimento.Items.Clear()
        ' These codes are three digits wide. GravarParametrosGeracao stores them as text via
        ' Strings.Left(…, 3), so "115 - FGTS + INSS" is saved as "115", not converted with Val.
        cboRecolhimento.Items.Add(Format(115, "000") & " - FGTS + INSS")
        cboRecolhimento.Items.Add(Format(150, "000") & " - Mão de obra")
        cboRecolhimento.Items.Add(Format(155, "000") & " - Construção cívil")
        cboRecolhimento.Items.Add(Format(211, "000") & " - Cooperativa de trabalho")
        cboRecolhimento.Items.Add(Format(327, "000") & " - Rec. de part. do FGTS")
        cboRecolhimento.Items.Add(Format(650, "000") & " - FGTS e/ou INSS ref. dissídio")
        cboRecolhimento.Items.Add(Format(660, "000") & " - FGTS ref. dissídio")
        cboRecolhimento.SelectedIndex = cboRecolhimento.FindString("115")
    End Sub

    Private Sub CarregarModalidade()
        cboModalidade.Items.Clear()
        cboModalidade.Items.Add(Format(0, "00") & " - Rec. ao FGTS e Decl. à Previdência")
        cboModalidade.Items.Add(Format(1, "00") & " - Declaração ao FGTS e à Previdência")
        cboModalidade.Items.Add(Format(7, "00") & " - Retificação de Rec. ao FGTS e à Prev.")
        cboModalidade.Items.Add(Format(8, "00") & " - Retificação de Decl. ao FGTS e à Prev.")
        cboModalidade.Items.Add(Format(9, "00") & " - Confirmação de Informações Anteriores.")
        ' Val on the leading "00" later yields 0, so the default modality is stored as the number
        ' 0.
        cboModalidade.SelectedIndex = cboModalidade.FindString("00")
    End Sub

    Private Sub frmGfipGeracao_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Without this call the combos stay empty and every Strings.Left on their Text yields an
        ' empty string.
        Limpar()
    End Sub

    Private Sub btnDiretorio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDiretorio.Click
        Try
            ' A save dialog is used only to choose a path; nothing is written to disk here.
            ' Cancelling leaves txtDiretorio as it was, and any exception is swallowed.
            Dim openFileDialog As New SaveFileDialog
            openFileDialog.Filter = "txt files (*.re)|*.re"
            openFileDialog.FilterIndex = 2
            openFileDialog.RestoreDirectory = True
            ' Proposes "sefip.re" as the file name; the user may change the name or folder.
            openFileDialog.FileName = "sefip.re"
            If openFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtDiretorio.Text = openFileDialog.FileName
            Else
                Exit Sub
            End If
        Catch oErr As Exception

        End Try
    End Sub

    Private Sub btLimparTipoLogradouro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btLimparTipoLogradouro.Click
        ' Clears only the output path box.
        txtDiretorio.Text = String.Empty
    End Sub

    Private Sub Limpar()
        ' Stores the current month as two digits followed by the four-digit year, with no
        ' separator. GravarParametrosGeracao reorders this into yyyyMM.
        txtMesAno.Text = Format(Date.Now, "MM") & Format(Date.Now, "yyyy")
        CarregarTipoFolha()
        CarregarRecolhimento()
        CarregarModalidade()
        ' Loaded last, so its SelectedIndexChanged handler runs after the other combos are set.
        ' The path is then cleared so a new file must be chosen.
        CarregarTipoRecolhimento()
        txtDiretorio.Text = String.Empty
    End Sub

    Private Sub ParametrosParaArquivo()
        Try
            Dim strSQL As String = String.Empty
            Dim rst As ADODB.Recordset = New ADODB.Recordset
            Dim idGeracaoSefip As Long = 0
            Dim strparamCodigoRazao As String = String.Empty
            Dim strparamValorReceita As String = String.Empty
            Dim strparamOrigem As String = String.Empty
            Dim strparamValorCompensacao As String = String.Empty
            Dim strparamPeriodoDe As String = String.Empty
            Dim strparamPeriodoAte As String = String.Empty
            Dim strparamCentralizaFGTS As String = String.Empty
            Dim strparamValorProdRuralFisica As String = String.Empty
            Dim strparamValorProdRuralJuridica As String = String.Empty
            Dim strparamValorCooperativaTotalPago As String = String.Empty
            Dim strparamValorCooperativaPercentualRec As String = String.Empty
            Dim strparamValorCooperativaValorRec As String = String.Empty
            Dim strparamValorCooperativaAposent15 As String = String.Empty
            Dim strparamValorCooperativaAposent20 As String = String.Empty
            Dim strparamValorCooperativaAposent25 As String = String.Empty
            Dim strparamControlaEmissao As String = String.Empty
            Dim strparamTipoFolha As String = String.Empty
            Dim strparamTipoRecolhimento As String = String.Empty
            Dim strparamCodigoRecolhimento As String = String.Empty
            Dim strparamTipoModalidade As String = String.Empty
            Dim strparamDataRecolheAtraso As String = String.Empty
            ' GravarParametrosGeracao shows its own message when it refuses or fails, so this
            ' method just stops.
            If GravarParametrosGeracao() = False Then Exit Sub

            ' Takes the highest id in geracao_sefip as the generation whose parameters are read
            ' back.
            strSQL = "Select MAX(id) As id From geracao_sefip "

            If classMySQL.Consultar(strSQL, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not rst.EOF Then
                        ' A NULL maximum (no rows) becomes 0, which the check below reports as an
                        ' error.
                        idGeracaoSefip = IIf(IsDBNull(rst.Fields("id").Value), "0", rst.Fields("id").Value)
                    End If
                End If
            End If

            ' The close is wrapped so that a recordset left unopened by a failed query does not
            ' abort the method. The same rst object is reused for the second query.
            Try
                If Not rst Is Nothing Then
                    rst.Close()
                End If
            Catch oErr As Exception

            End Try

            If idGeracaoSefip = 0 Then
                MsgBox("Erro na obtenção do ID de geração.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Sub
            End If

            ' Each column is aliased with a "param" prefix, which the field reads below rely on.
            ' Because of the inner join, a generation without a parameter row returns no record.
            ' In that case every value stays an empty string.
            strSQL = "Select "
            strSQL += "CodigoRazao as paramCodigoRazao, "
            strSQL += "ValorReceita as paramValorReceita, "
            strSQL += "Origem as paramOrigem, "
            strSQL += "ValorCompensacao as paramValorCompensacao, "
            strSQL += "PeriodoDe as paramPeriodoDe, "
            strSQL += "PeriodoAte as paramPeriodoAte, "
            strSQL += "CentralizaFGTS as paramCentralizaFGTS, "
            strSQL += "ValorProdRuralFisica as paramValorProdRuralFisica, "
            strSQL += "ValorProdRuralJuridica as paramValorProdRuralJuridica, "
            strSQL += "ValorCooperativaTotalPago as paramValorCooperativaTotalPago, "
            strSQL += "ValorCooperativaPercentualRec as paramValorCooperativaPercentualRec, "
            strSQL += "ValorCooperativaValorRec as paramValorCooperativaValorRec, "
            strSQL += "ValorCooperativaAposent15 as paramValorCooperativaAposent15, "
            strSQL += "ValorCooperativaAposent20 as paramValorCooperativaAposent20, "
            strSQL += "ValorCooperativaAposent25 as paramValorCooperativaAposent25, "
            strSQL += "ControlaEmissao as paramControlaEmissao, "
            strSQL += "TipoFolha as paramTipoFolha, "
            strSQL += "TipoRecolhimento as paramTipoRecolhimento, "
            strSQL += "CodigoRecolhimento as paramCodigoRecolhimento, "
            strSQL += "TipoModalidade as paramTipoModalidade, "
            strSQL += "DataRecolheAtraso as paramDataRecolheAtraso "
            strSQL += "From geracao_sefip gs "
            strSQL += "Inner Join geracao_sefip_parametros gsp ON gs.id = gsp.id_geracao_sefip "
            ' idGeracaoSefip is a Long taken from the database and concatenated directly into the
            ' SQL text.
            strSQL += "Where gs.id = " & idGeracaoSefip & " "
            strSQL += "Limit 1 "

            If classMySQL.Consultar(strSQL, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not rst.EOF Then
                        ' Each NULL column is replaced by "0", so GeracaoDeArquivo receives "0"
                        ' instead of an empty value for these fields.
                        strparamCodigoRazao = IIf(IsDBNull(rst.Fields("paramCodigoRazao").Value), "0", rst.Fields("paramCodigoRazao").Value)
                        strparamValorReceita = IIf(IsDBNull(rst.Fields("paramValorReceita").Value), "0", rst.Fields("paramValorReceita").Value)
                        strparamOrigem = IIf(IsDBNull(rst.Fields("paramOrigem").Value), "0", rst.Fields("paramOrigem").Value)
                        strparamValorCompensacao = IIf(IsDBNull(rst.Fields("paramValorCompensacao").Value), "0", rst.Fields("paramValorCompensacao").Value)
                        strparamPeriodoDe = IIf(IsDBNull(rst.Fields("paramPeriodoDe").Value), "0", rst.Fields("paramPeriodoDe").Value)
                        strparamPeriodoAte = IIf(IsDBNull(rst.Fields("paramPeriodoAte").Value), "0", rst.Fields("paramPeriodoAte").Value)
                        strparamCentralizaFGTS = IIf(IsDBNull(rst.Fields("paramCentralizaFGTS").Value), "0", rst.Fields("paramCentralizaFGTS").Value)
                        strparamValorProdRuralFisica = IIf(IsDBNull(rst.Fields("paramValorProdRuralFisica").Value), "0", rst.Fields("paramValorProdRuralFisica").Value)
                        strparamValorProdRuralJuridica = IIf(IsDBNull(rst.Fields("paramValorProdRuralJuridica").Value), "0", rst.Fields("paramValorProdRuralJuridica").Value)
                        strparamValorCooperativaTotalPago = IIf(IsDBNull(rst.Fields("paramValorCooperativaTotalPago").Value), "0", rst.Fields("paramValorCooperativaTotalPago").Value)
                        strparamValorCooperativaPercentualRec = IIf(IsDBNull(rst.Fields("paramValorCooperativaPercentualRec").Value), "0", rst.Fields("paramValorCooperativaPercentualRec").Value)
                        strparamValorCooperativaValorRec = IIf(IsDBNull(rst.Fields("paramValorCooperativaValorRec").Value), "0", rst.Fields("paramValorCooperativaValorRec").Value)
                        strparamValorCooperativaAposent15 = IIf(IsDBNull(rst.Fields("paramValorCooperativaAposent15").Value), "0", rst.Fields("paramValorCooperativaAposent15").Value)
                        strparamValorCooperativaAposent20 = IIf(IsDBNull(rst.Fields("paramValorCooperativaAposent20").Value), "0", rst.Fields("paramValorCooperativaAposent20").Value)
                        strparamValorCooperativaAposent25 = IIf(IsDBNull(rst.Fields("paramValorCooperativaAposent25").Value), "0", rst.Fields("paramValorCooperativaAposent25").Value)
                        strparamControlaEmissao = IIf(IsDBNull(rst.Fields("paramControlaEmissao").Value), "0", rst.Fields("paramControlaEmissao").Value)
                        strparamTipoFolha = IIf(IsDBNull(rst.Fields("paramTipoFolha").Value), "0", rst.Fields("paramTipoFolha").Value)
                        strparamTipoRecolhimento = IIf(IsDBNull(rst.Fields("paramTipoRecolhimento").Value), "0", rst.Fields("paramTipoRecolhimento").Value)
                        strparamCodigoRecolhimento = IIf(IsDBNull(rst.Fields("paramCodigoRecolhimento").Value), "0", rst.Fields("paramCodigoRecolhimento").Value)
                        ' Modality and late-payment date default to an empty string instead of
                        ' "0". A generation without a late date therefore passes "" on.
                        strparamTipoModalidade = IIf(IsDBNull(rst.Fields("paramTipoModalidade").Value), "", rst.Fields("paramTipoModalidade").Value)
                        strparamDataRecolheAtraso = IIf(IsDBNull(rst.Fields("paramDataRecolheAtraso").Value), "", rst.Fields("paramDataRecolheAtraso").Value)
                    End If
                End If
            End If

            Try
                If Not rst Is Nothing Then
                    rst.Close()
                End If
            Catch oErr As Exception

            End Try

            ' Arguments are positional strings, so their order must match GeracaoDeArquivo's
            ' parameter list exactly.
            GeracaoDeArquivo(strparamCodigoRazao, strparamValorReceita, strparamOrigem, strparamValorCompensacao, strparamPeriodoDe, strparamPeriodoAte, strparamCentralizaFGTS, strparamValorProdRuralFisica, strparamValorProdRuralJuridica, strparamValorCooperativaTotalPago, strparamValorCooperativaValorRec, strparamValorCooperativaAposent15, strparamValorCooperativaAposent20, strparamValorCooperativaAposent25, strparamTipoFolha, strparamTipoRecolhimento, strparamCodigoRecolhimento, strparamTipoModalidade, strparamDataRecolheAtraso)
        Catch ex As Exception
            ' Exceptions from any step, including GeracaoDeArquivo, end here. Rows already
            ' inserted by GravarParametrosGeracao remain in the database.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles btFechar.Click
        Close()
    End Sub

    Private Sub btCancelar_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles btCancelar.Click
        ' Cancel restores the same defaults the form gets on load: current month, first option in
        ' each combo and an empty path.
        Limpar()
    End Sub

    Private Sub btGerar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btGerar.Click
        ' Only the length is checked here; the content of the competence is not validated before
        ' it is reordered and stored.
        If txtMesAno.Text.Length < 6 Then
            MsgBox("Competência é obrigatória.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        ' A path made only of spaces counts as empty.
        If txtDiretorio.Text.Trim = String.Empty Then
            MsgBox("Informe o arquivo a ser gerado.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ParametrosParaArquivo()
    End Sub

    ''' <summary>
    ''' The additional data form writes its values into this instance, its owner.
    ''' </summary>
    Private Sub btOutrosDados_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOutrosDados.Click
        ' The current competence is passed so the additional data form works on the same month.
        ' ShowDialog(Me) makes this form its owner, and Using disposes it after it closes.
        Using frm As New frmGfipOutrosDados
            frm.vCompetencia = txtMesAno.Text
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The late-payment date only applies to the late collection types (02 and 03).
    ''' </summary>
    Private Sub cboTipoRecolhimento_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTipoRecolhimento.SelectedIndexChanged
        ' Compares the two-character code at the start of the displayed text, so the item text
        ' must keep its "NN - " layout.
        Dim atraso As Boolean = Strings.Left(cboTipoRecolhimento.Text, 2) = "02" Or Strings.Left(cboTipoRecolhimento.Text, 2) = "03"

        lblDataRecolhe.Enabled = atraso
        txtDataRecolhe.Enabled = atraso
        ' Clearing the date when it does not apply keeps a stale value from showing.
        ' GravarParametrosGeracao also ignores the field while it is disabled.
        If Not atraso Then txtDataRecolhe.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Writes a new geracao_sefip row (its id goes into varID, which the final update uses) and the
    ''' parameters chosen on this form and on the additional data form. With emission control on, a
    ''' month that already has a file issued and not cancelled is refused.
    ''' </summary>
    Private Function GravarParametrosGeracao() As Boolean
        Dim rs As New ADODB.Recordset
        ' Reorders MMyyyy into yyyyMM: characters 3–6 (the year) followed by characters 1–2 (the
        ' month).
        Dim competencia As String = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)
        Dim dataRecolheAtraso As Object = Nothing

        If txtDataRecolhe.Enabled And txtDataRecolhe.MaskCompleted Then
            ' Reads the mask text as ddMMyyyy digits and builds yyyy-MM-dd from positions 5–8, 3–4
            ' and 1–2. If the field is disabled or incomplete, the value stays Nothing.
            dataRecolheAtraso = Mid(txtDataRecolhe.Text, 5, 4) & "-" & Mid(txtDataRecolhe.Text, 3, 2) & "-" & Mid(txtDataRecolhe.Text, 1, 2)
        End If

        ' The check box turns the duplicate check off. The same choice is stored below as
        ' ControlaEmissao.
        If Not cbNaoControlarEmissao.Checked Then
            ' Only rows that are not cancelled and have data_emissao set block the month. A
            ' generation that was recorded but never emitted does not count.
            If classMySQL.ConsultarParametros("SELECT id FROM geracao_sefip WHERE competencia = @p0 AND cancelada = 0 AND data_emissao IS NOT NULL", rs, competencia) Then
                If rs.RecordCount > 0 Then
                    ' Shows the competence as MM/yyyy by inserting a slash after the first two
                    ' characters.
                    MsgBox("Já existe Sefip emitida para a competência " & txtMesAno.Text.Insert(2, "/") & ".", MsgBoxStyle.Exclamation, "Processo cancelado")
                    Return False
                End If
            End If
        End If

        ' tipo_folha stores the label, not the code. Mid from position 6 skips the five characters
        ' "01 - ", so "01 - Folha Mensal" becomes "Folha Mensal".
        If Not classMySQL.ExecutarParametros("INSERT INTO geracao_sefip (competencia, tipo_folha, cancelada, DataRecolheAtraso) VALUES (@p0, @p1, 0, @p2)",
                                             competencia, Mid(cboTipoFolha.Text, 6, 50).Trim, dataRecolheAtraso) Then
            MsgBox("Problemas ao gravar o registro na tabela geracao_sefip.", vbExclamation, "Processo cancelado")
            Return False
        End If
        ' Picks up the id of the row just inserted so the parameter row below can point to it
        ' through id_geracao_sefip.
        varID = ModPrincipal.getLastInsertID("geracao_sefip")

        ' ControlaEmissao is 1 when the box is unchecked and 0 when checked. TipoFolha,
        ' TipoRecolhimento and TipoModalidade are numbers via Val, e.g. "02 - GRF em atraso" gives
        ' 2. CodigoRecolhimento stays text. The placeholders @p0–@p20 bind in argument order.
        If Not classMySQL.ExecutarParametros("INSERT INTO geracao_sefip_parametros (id_geracao_sefip, CodigoRazao, ValorReceita, Origem, ValorCompensacao, PeriodoDe, PeriodoAte, " &
                                             "CentralizaFGTS, ValorProdRuralFisica, ValorProdRuralJuridica, ValorCooperativaTotalPago, ValorCooperativaPercentualRec, ValorCooperativaValorRec, " &
                                             "ValorCooperativaAposent15, ValorCooperativaAposent20, ValorCooperativaAposent25, ControlaEmissao, TipoFolha, TipoRecolhimento, CodigoRecolhimento, TipoModalidade) " &
                                             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20)",
                                             varID, varCodigoRazao, varReceita, varOrigem, varValorCompensacao, varPeriodoDe, varPeriodoAte,
                                             varCentralizaFGTS, varProdRuralFisica, varProdRuralJuridica, varCooperativaTotalPago, varCooperativaPercentualRec, varCooperativaValorRec,
                                             varCooperativaAposent15, varCooperativaAposent20, varCooperativaAposent25, IIf(cbNaoControlarEmissao.Checked, 0, 1),
                                             Val(Strings.Left(cboTipoFolha.Text, 2)), Val(Strings.Left(cboTipoRecolhimento.Text, 2)), Strings.Left(cboRecolhimento.Text, 3), Val(Strings.Left(cboModalidade.Text, 2))) Then
            ' When this insert fails, the geracao_sefip row written above stays in place and the
            ' method returns False.
            MsgBox("Problemas ao gravar os parâmetros da geração do Sefip.", vbExclamation, "Processo cancelado")
            Return False
        End If

        Return True
    End Function

End Class
