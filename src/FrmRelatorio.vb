' Builds and opens the payroll reports. The user picks a report, a MMYYYY period and, optionally,
' a collaborator, an event and a report-specific filter. btImprimir_Click checks these, turns the
' period into a YYYYMM integer and calls one of ten print routines according to the list position.
' Each routine builds its SQL from the form fields and fills an ADODB.Recordset through
' classMySQL.Consultar. It then loads a template from the rel folder under the application
' directory, binds the rows and a header subreport, and hands the document to
' Apoio.UI.frmRelatorio. The lookup buttons give frmPesquisaSimples this form and the name of a
' public method, and that method fills the code boxes the routines filter on.
Imports Modulos
Imports System.IO

Partial Public Class FrmRelatorio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the RPA rows of one month from `rpa`. It is the first of several print routines that
    ''' share one shape: show a wait form, query, check the result and the template, bind, open the
    ''' viewer, then close the wait form.
    ''' </summary>
    Private Sub imprimirRelatorioResumoRPA( _
        ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        ' Rebuilds the period as text, for example "032024" becomes "03/2024": the first two
        ' characters, a slash, then four characters from the third.
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        ' The wait form is shown non-modally with this form as owner, so the code below keeps
        ' running while it is visible; it is closed once the viewer has been opened or a message
        ' has been shown.
        fAguarde.Show(Me)

        ' Here ano_mes is quoted, so 202403 gives WHERE `ano_mes` = '202403'. Rows come ordered by
        ' payment date, then by name.
        sSQL = "SELECT * FROM `rpa` WHERE `ano_mes` = '" & ano_mes & "' ORDER BY `data_pagamento`, `nome`"

        Const sCaminhoRelatorio As String = "\rel\relatorioResumoRPA.rpt"

        ' A query that fails and a query that returns no rows end in the same message; the
        ' template is only looked for once rows exist.
        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                ' The template path is the application folder followed by
                ' "\rel\relatorioResumoRPA.rpt". A missing file gives its own message and nothing
                ' is opened.
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    ' The viewer's Dados recognizes an ADODB.Recordset source and shows its Table,
                    ' so the recordset bound here is what its grid displays.
                    cryRpt.SetDataSource(data)
                    ' Every template used in this form is expected to hold a subreport under this
                    ' exact name, which receives the standard header built by
                    ' classPrincipal.GetCabecalhoRelatorio.
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    ' cryRpt must be assigned before Show: the viewer's Load exits early when
                    ' cryRpt is Nothing, and otherwise takes its caption from the template file
                    ' name and its label from the parameters.
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Lists payroll detail lines joined to the collaborator's name for one month. It narrows them
    ''' to one collaborator and one event when those boxes hold a code.
    ''' </summary>
    Private Sub imprimirRelatorioEventosFolha( _
    ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        sSQL = "SELECT `a`.`id_evento`, `a`.`descricao`, `a`.`quantidade`, `a`.`valor`, `b`.`nome`, `a`.`mes_ano_formatado` "
        sSQL &= " FROM `folha_det` `a` "
        sSQL &= " INNER JOIN `colaborador` `b` ON (`a`.`id_colaborador` = `b`.`id`) "
        sSQL &= " WHERE `a`.`ano_mes` = '" & ano_mes & "'"

        ' Any non-empty code adds the filter. Val strips the padding that the lookup adds, so
        ' "00042" reaches the SQL as 42.
        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `a`.`id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        ' txtCodigoEvento is filled by LocalizarEvento or cleared by btLimparEvento_Click. This is
        ' the only routine that reads it.
        If txtCodigoEvento.Text <> "" Then
            sSQL &= " AND `a`.`id_evento` = " & Val(txtCodigoEvento.Text)
        End If

        ' Grouping in the result follows event first, then collaborator name within each event.
        sSQL &= " ORDER BY `a`.`id_evento`, `b`.`nome`"

        Const sCaminhoRelatorio As String = "\rel\RelatorioEventosFolha.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Lists the net pay rows of `rel_liquidos` for one month, optionally for one collaborator,
    ''' sorted by code or by name.
    ''' </summary>
    Private Sub imprimirRelatorioResumoSalario( _
    ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        ' Unlike the RPA query, ano_mes is written unquoted here, for example `ano_mes` = 202403.
        sSQL = "SELECT * FROM `rel_liquidos` WHERE `ano_mes` = " & ano_mes

        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        ' rbMatricula chooses ordering by collaborator code; any other state of it orders
        ' alphabetically by name.
        If rbMatricula.Checked Then
            sSQL &= " ORDER BY `id_colaborador`"
        Else
            sSQL &= " ORDER BY `nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioLiquidoResumo.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Takes no period argument: the income-tax rows are selected by their payment month in MM/YYYY
    ''' text form, built from the period box.
    ''' </summary>
    Private Sub imprimirRelatorioResumoIRRF()


        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        ' For the period box "032024" the condition becomes `mes_pagamento` = '03/2024'.
        sSQL = "SELECT * FROM `rel_irrf` WHERE `mes_pagamento` = '" & mesAnoFormatado & "' "

        If txtCodColaborador.Text <> "" Then
            ' The inner Val test skips the filter when the code reads as zero or is not numeric,
            ' so "00000" lists every collaborator.
            If Val(txtCodColaborador.Text) > 0 Then
                sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
            End If
        End If

        ' Rows are grouped by employee type first; the radio button only sets the order inside
        ' each type.
        sSQL &= " ORDER BY `tipo_funcionario`, "

        If rbMatricula.Checked Then
            sSQL &= " `id_colaborador`"
        Else
            sSQL &= " `nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioIRPFResumo.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Lists the INSS charge rows for one month, narrowed by collaborator and by the payment kind
    ''' chosen in cboTipoINSS.
    ''' </summary>
    Private Sub imprimirRelatorioEncargoINSS( _
    ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        sSQL = "SELECT * FROM `rel_encargos_inss` WHERE `ano_mes` = " & ano_mes

        If txtCodColaborador.Text <> "" Then
            If Val(txtCodColaborador.Text) > 0 Then
                sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
            End If
        End If


        ' Only the first two characters of the selected item are compared. "01 - Mensal/Férias"
        ' keeps both the 'Mensal' and 'Férias' rows, "02" keeps the first 13th installment, and
        ' any other prefix, "03" included, falls to the second installment.
        If Strings.Left(cboTipoINSS.SelectedItem, 2) = "01" Then
            sSQL &= " AND `tipo` IN ('Mensal','Férias') "
        ElseIf Strings.Left(cboTipoINSS.SelectedItem, 2) = "02" Then
            sSQL &= " AND `tipo` = '13º - 1ª Parcela' "
        Else
            sSQL &= " AND `tipo` = '13º - 2ª Parcela' "
        End If

        ' As in the IRRF report, employee type is the first sort key and code or name the second.
        sSQL &= " ORDER BY `tipo_funcionario`, "

        If rbMatricula.Checked Then
            sSQL &= " `id_colaborador`"
        Else
            sSQL &= " `nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioEncargosINSS.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Lists the FGTS base and amount from the 13th-salary rows of one month. The template path is
    ''' declared before the wait form rather than after the query.
    ''' </summary>
    Private Sub imprimirRelatorioFGTS_13( _
    ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Const sCaminhoRelatorio As String = "\rel\RelatorioFGTS13.rpt"
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        ' The alias hands base_fgts to the report under the column name valorsalarioreceber.
        sSQL = "SELECT `id_colaborador`, `nome`, `ano_mes`, `base_fgts` valorsalarioreceber, `valor_fgts` FROM `decimoterceiro` "
        sSQL &= "WHERE `ano_mes` = " & ano_mes

        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        If rbMatricula.Checked Then
            sSQL &= " ORDER BY `id_colaborador`"
        Else
            sSQL &= " ORDER BY `nome`"
        End If

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))
                    ' The template receives the period as MM/YYYY text in pData; it is set after
                    ' the data source and the header subreport.
                    cryRpt.SetParameterValue("pData", mesAnoFormatado)

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Totals the `rel_resumo` rows of one month per event. It takes no collaborator or event
    ''' filter, so every collaborator's values are summed together.
    ''' </summary>
    Private Sub imprimirRelatorioFolhaEventos( _
        ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim nAno As Integer = CInt(Mid(Me.txtMesAnoInicial.Text, 3, 4))
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)

        ' SUM is taken over value and quantity. Rows for the same event but with a different
        ' description land in separate groups, because descricao is part of the GROUP BY.
        sSQL = "SELECT SUM(`valor`) valor, `descricao`, SUM(`quantidade`) quantidade, "
        sSQL &= "`ano_mes`, `mes_ano_formatado`, `id_evento` FROM `rel_resumo` WHERE `ano_mes` = " & ano_mes

        ' Output is one row per event group, ordered by event code.
        sSQL &= " GROUP BY `descricao`, `ano_mes`, `mes_ano_formatado`, `id_evento` ORDER BY `id_evento` "

        Const sCaminhoRelatorio As String = "\rel\RelatorioFolhaResumo.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

    End Sub

    ''' <summary>
    ''' Lists the net 13th-salary amounts of one month. The template is told the period and which
    ''' installment the rows belong to.
    ''' </summary>
    Private Sub imprimirRelatorioLiquido13(ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")
        Dim parcela As String

        fAguarde.Show(Me)

        ' dtPagto is renamed dtrPagto for the report; the other columns keep their table names.
        sSQL = "SELECT `id_colaborador`, `nome`, `ano`, `parcela`, `dtPagto` dtrPagto, `valorSalarioReceber` FROM `decimoterceiro` "
        sSQL &= "WHERE `ano_mes` = " & ano_mes

        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        If rbMatricula.Checked Then
            sSQL &= " ORDER BY `id_colaborador`"
        Else
            sSQL &= " ORDER BY `nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioLiquidoResumo13.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                ' The installment label comes from the record the recordset is on right after the
                ' query. A value of 1 gives "1ª Parcela" and any other value gives "2ª Parcela",
                ' so one label covers all rows shown.
                If data.Fields("parcela").Value = 1 Then
                    parcela = "1ª Parcela"
                Else
                    parcela = "2ª Parcela"
                End If
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))
                    ' Two parameters are passed: pPeriodo gets the MM/YYYY text, for example
                    ' "03/2024", and pTipoPagamento gets the installment label chosen above.
                    cryRpt.SetParameterValue("pPeriodo", mesAnoFormatado)
                    cryRpt.SetParameterValue("pTipoPagamento", parcela)

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Builds a per-collaborator statement of the lines of type P and D for one month. It reads
    ''' either the monthly payroll tables or the 13th-salary tables, as chosen in cboTipoExtrato.
    ''' </summary>
    Private Sub imprimirRelatorioExtrato( _
        ByVal ano_mes As Integer)

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim mesAnoFormatado As String = Mid(Me.txtMesAnoInicial.Text, 1, 2) & "/" & Mid(Me.txtMesAnoInicial.Text, 3, 4)
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        ' The column list is shared by both sources; both branches alias their header table as f
        ' and their detail table as fd so it fits either.
        sSQL = "SELECT `f`.`ano_mes`, `f`.`id_colaborador`, `f`.`nome`, `fd`.`id_evento`, `fd`.`descricao`, `fd`.`quantidade`, `fd`.`valor`, `fd`.`tipo` "

        ' Prefix "01" reads `folha` with `folha_det` and "02" reads `decimoterceiro` with
        ' `decimoterceiro_det`. Each pair is joined on both month and collaborator, so detail
        ' lines never cross months.
        If Strings.Left(cboTipoExtrato.SelectedItem, 2) = "01" Then
            sSQL &= "FROM `folha` `f` "
            sSQL &= "INNER JOIN `folha_det` `fd` ON (`f`.`ano_mes` = `fd`.`ano_mes` AND `f`.`id_colaborador` = `fd`.`id_colaborador`) "
        ElseIf Strings.Left(cboTipoExtrato.SelectedItem, 2) = "02" Then
            sSQL &= "FROM `decimoterceiro` `f` "
            sSQL &= "INNER JOIN `decimoterceiro_det` `fd` ON (`f`.`ano_mes` = `fd`.`ano_mes` AND `f`.`id_colaborador` = `fd`.`id_colaborador`) "
        End If

        ' The month and the collaborator filter are applied to the header table f. The tipo test
        ' keeps only detail lines marked 'P' or 'D'.
        sSQL &= "WHERE `f`.`ano_mes` = " & ano_mes & " AND `tipo` IN ('P', 'D') "

        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `f`.`id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        If rbMatricula.Checked Then
            sSQL &= " ORDER BY `f`.`id_colaborador`"
        Else
            sSQL &= " ORDER BY `f`.`nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioExtrato.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))
                    cryRpt.SetParameterValue("pPeriodo", mesAnoFormatado)

                    ' pTipo repeats the source choice as text for the template, "Mensal" for "01"
                    ' and "13º Salário" for "02".
                    If Strings.Left(cboTipoExtrato.SelectedItem, 2) = "01" Then
                        cryRpt.SetParameterValue("pTipo", "Mensal")
                    ElseIf Strings.Left(cboTipoExtrato.SelectedItem, 2) = "02" Then
                        cryRpt.SetParameterValue("pTipo", "13º Salário")
                    End If

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub


    ''' <summary>
    ''' Lists the PIS rows of `rel_pis` for one month, optionally for one collaborator, ordered by
    ''' code or by name.
    ''' </summary>
    Private Sub imprimirRelatorioPis(ByVal ano_mes As Integer)
        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String = ""
        Dim data As New ADODB.Recordset
        Dim fAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")

        fAguarde.Show(Me)

        ' The literal '1%' is added to every row as a column named taxa; it does not come from the
        ' table.
        sSQL = "SELECT `id_colaborador`, `ano_mes`, `tipo`, `nome`, `mes_ano_formatado`, `base`, `pis`, `tipo_funcionario`, `tipo_descricao`, '1%' taxa "
        sSQL &= "FROM `rel_pis` WHERE `ano_mes` = " & ano_mes & " "

        If txtCodColaborador.Text <> "" Then
            sSQL &= " AND `id_colaborador` = " & Val(txtCodColaborador.Text)
        End If

        If rbMatricula.Checked Then
            sSQL &= " ORDER BY `id_colaborador`"
        Else
            sSQL &= " ORDER BY `nome`"
        End If

        Const sCaminhoRelatorio As String = "\rel\RelatorioPIS.rpt"

        If classMySQL.Consultar(sSQL, data, True, True) Then
            If data.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & (sCaminhoRelatorio)) Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & (sCaminhoRelatorio))
                    cryRpt.SetDataSource(data)
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim fRel As New Apoio.UI.frmRelatorio()
                    fRel.cryRpt = cryRpt
                    fRel.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Folha.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", MsgBoxStyle.Critical, "Folha.Net")
        End If

        data = Nothing

        fAguarde.Close()
        fAguarde = Nothing

    End Sub


    Private Sub FrmRelatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The designer left the same placeholder items in every combo; the report list and the
        ' filters are filled here. The two combos that no report reads stay hidden.
        For Each cbo As ComboBox In New ComboBox() {CboRelatorio, cboTipoINSS, cboTipoExtrato, cboTipoContabil, cboTipoRecebimento, cboImpostoEmpresa}
            ' Clearing happens before any AddRange, so each combo ends up holding only the items
            ' added below.
            cbo.Items.Clear()
        Next
        cboTipoRecebimento.Visible = False
        cboImpostoEmpresa.Visible = False

        ' The order of the reports is the order btImprimir_Click reads SelectedIndex in.
        CboRelatorio.Items.AddRange(New Object() {"Resumo RPA", "Eventos da Folha", "Resumo Líquidos", "Resumo IRRF", "Encargos INSS", _
                                                  "FGTS 13º Salário", "Resumo da Folha", "Líquido 13º Salário", "Extrato", "PIS"})
        ' The reports test the first two characters of the filters.
        cboTipoINSS.Items.AddRange(New Object() {"01 - Mensal/Férias", "02 - 13º 1ª Parcela", "03 - 13º 2ª Parcela"})
        ' The extract filter uses the same two-character prefixes that imprimirRelatorioExtrato
        ' compares.
        cboTipoExtrato.Items.AddRange(New Object() {"01 - Mensal", "02 - 13º Salário"})
        ' Both filters are preset to their first item, so a report run before the user opens a
        ' filter combo still finds a prefix, "01".
        cboTipoINSS.SelectedIndex = 0
        cboTipoExtrato.SelectedIndex = 0

        ' The period starts as the current month, for example March 2024 gives "032024", which
        ' passes the six-character check in btImprimir_Click.
        txtMesAnoInicial.Text = Format(Today, "MMyyyy")

    End Sub

    Private Sub CboRelatorio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboRelatorio.SelectedIndexChanged

        ' Only the INSS charges and the statement have a filter of their own.
        cboTipoINSS.Visible = (CboRelatorio.SelectedIndex = 4)
        ' Indices 4 and 8 are "Encargos INSS" and "Extrato" in the list filled in Load.
        cboTipoExtrato.Visible = (CboRelatorio.SelectedIndex = 8)
        ' The caption is shown whenever either filter combo is, and hidden for the other eight
        ' reports.
        lblFiltro.Visible = cboTipoINSS.Visible Or cboTipoExtrato.Visible

    End Sub

    ''' <summary>
    ''' Entry point for every report. It checks that a report is chosen and that the period has six
    ''' characters, derives ano_mes, then dispatches on the list position.
    ''' </summary>
    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click

        Dim ano_mes As Integer

        ' SelectedIndex is -1 while nothing has been picked, which stops here before the period is
        ' read.
        If CboRelatorio.SelectedIndex < 0 Then
            MsgBox("Selecione o relatório.", MsgBoxStyle.Exclamation, "Folha.Net")
            Exit Sub
        End If

        ' The mask text reads back as MMYYYY, for example "032024" gives ano_mes 202403.
        If Len(txtMesAnoInicial.Text) <> 6 Then
            MsgBox("Informe o período (mês/ano).", MsgBoxStyle.Exclamation, "Folha.Net")
            txtMesAnoInicial.Focus()
            Exit Sub
        End If

        ' The year part is put before the month part so the integer reads YYYYMM. Periods then
        ' compare in calendar order, for example 202312 < 202401.
        ano_mes = CInt(Mid(txtMesAnoInicial.Text, 3, 4) & Mid(txtMesAnoInicial.Text, 1, 2))

        ' Each Case number must match the position of the report's name in CboRelatorio as filled
        ' in Load; moving a name there without moving its Case runs the wrong report.
        Select Case CboRelatorio.SelectedIndex
            Case 0
                imprimirRelatorioResumoRPA(ano_mes)
            Case 1
                imprimirRelatorioEventosFolha(ano_mes)
            Case 2
                imprimirRelatorioResumoSalario(ano_mes)
            Case 3
                ' The IRRF routine reads the period box itself and builds its MM/YYYY text, so
                ' ano_mes is not passed.
                imprimirRelatorioResumoIRRF()
            Case 4
                imprimirRelatorioEncargoINSS(ano_mes)
            Case 5
                imprimirRelatorioFGTS_13(ano_mes)
            Case 6
                imprimirRelatorioFolhaEventos(ano_mes)
            Case 7
                imprimirRelatorioLiquido13(ano_mes)
            Case 8
                imprimirRelatorioExtrato(ano_mes)
            Case 9
                imprimirRelatorioPis(ano_mes)
        End Select

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the generic search non-modally, so this handler returns at once. The chosen row comes
    ''' back later through the method named in p2MetodoOrigem.
    ''' </summary>
    Private Sub btPesquisaColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaColaborador.Click

        Dim f As New Apoio.UI.frmPesquisaSimples

        ' p2MetodoOrigem names the public LocalizarColaborador below.
        f.p1FormOrigem = Me
        f.p2MetodoOrigem = "LocalizarColaborador"
        f.p3Tabela = "colaborador"
        f.p5OrdemListagem = "`id`,`nome`"
        ' The shown columns, list columns and filter columns are taken from the colaboradorPesq
        ' values that accompany the table and order set here.
        f.p6Colunas = colaboradorPesqP6
        f.p7ColunasLista = colaboradorPesqP7
        f.p8ColunasFiltro = colaboradorPesqP8

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' Fills the collaborator code and name boxes for an id, with a parameterized query on
    ''' `colaborador`. When no row matches, both boxes keep their previous text.
    ''' </summary>
    Public Sub LocalizarColaborador(ByVal id As Double)

        Dim rs As New ADODB.Recordset

        If classMySQL.ConsultarParametros("SELECT `id`, `nome` FROM `colaborador` WHERE `id` = @p0", rs, id) Then
            If rs.RecordCount > 0 Then
                ' The code is padded to five digits, so id 7 shows as "00007"; the print routines
                ' pass it through Val, which reads it back as 7.
                txtCodColaborador.Text = Format(id, "00000")
                ' Appending "" keeps a null name from reaching the text box as a database null.
                txtColaborador.Text = rs.Fields("nome").Value & ""
            End If
            ' The recordset is closed only when the query succeeded; after a failed query nothing
            ' is closed here.
            rs.Close()
        End If

    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        ' An empty code box means the collaborator filter is left out of every report that tests
        ' it.
        txtCodColaborador.Text = ""
        txtColaborador.Text = ""
    End Sub

    Private Sub btPesquisaEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaEvento.Click

        Dim f As New Apoio.UI.frmPesquisaSimples

        f.p1FormOrigem = Me
        f.p2MetodoOrigem = "LocalizarEvento"
        f.p3Tabela = "evento"
        f.p5OrdemListagem = "`id`,`descricao`"
        f.p6Colunas = eventoPesqP6
        f.p7ColunasLista = eventoPesqP7
        f.p8ColunasFiltro = eventoPesqP8

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' Works like LocalizarColaborador for `evento`: it fills the event code, padded to five
    ''' digits, and the description, and leaves both boxes unchanged when the id is not found.
    ''' </summary>
    Public Sub LocalizarEvento(ByVal id As Double)

        Dim rs As New ADODB.Recordset

        If classMySQL.ConsultarParametros("SELECT `id`, `descricao` FROM `evento` WHERE `id` = @p0", rs, id) Then
            If rs.RecordCount > 0 Then
                txtCodigoEvento.Text = Format(id, "00000")
                txtEvento.Text = rs.Fields("descricao").Value & ""
            End If
            rs.Close()
        End If

    End Sub

    Private Sub btLimparEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparEvento.Click
        ' Emptying the code drops the event filter from the payroll events report, the only
        ' routine that reads it.
        txtCodigoEvento.Text = ""
        txtEvento.Text = ""
    End Sub

End Class
