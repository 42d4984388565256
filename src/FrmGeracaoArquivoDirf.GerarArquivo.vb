Imports Apoio.UI
Partial Public Class FrmGeracaoArquivoDirf
    Inherits System.Windows.Forms.Form

    Private Sub btGerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGerar.Click
        GerarArquivo(txtMesAno.Text)
    End Sub

    Private Sub rbRetificadoraNao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRetificadoraNao.CheckedChanged
        ' An original filing carries no receipt number, so any typed value is discarded and the
        ' field locked.
        txtNumeroRecibo.Text = String.Empty
        txtNumeroRecibo.Enabled = False
    End Sub

    Private Sub rbRetificadoraSim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRetificadoraSim.CheckedChanged
        ' Start empty so no earlier value carries into the corrected filing.
        txtNumeroRecibo.Text = String.Empty
        txtNumeroRecibo.Enabled = True
        txtNumeroRecibo.Focus()
    End Sub
    Private Sub FrmGeracaoArquivoDirf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The declaration is made in the year after the calendar year it reports.
        txtMesAno.Text = CStr(Year(Date.Now) - 1)
        rbRetificadoraNao.Checked = True
    End Sub

    ''' <summary>
    ''' Shows the values of the year's IR table: the newest irpf table whose MMYYYY description is
    ''' in that year, its brackets, and the minimum wage in force at the end of the year.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim rs As New ADODB.Recordset
        Dim faixa As Integer = 0

        If txtMesAno.Text.Length < 4 Then
            MsgBox("Ano é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        For Each c As Control In tpValores.Controls
            If TypeOf c Is TextBox Then c.Text = String.Empty
        Next
        For Each c As Control In tpImposto.Controls
            If TypeOf c Is TextBox Then c.Text = String.Empty
        Next

        If Not Modulos.classMySQL.ConsultarParametros("SELECT id, deducao_dep FROM irpf WHERE RIGHT(descricao, 4) = @p0 ORDER BY LEFT(descricao, 2) DESC, id DESC LIMIT 1", rs, txtMesAno.Text) OrElse rs.EOF Then
            MsgBox("Não existe tabela de IRPF cadastrada para o ano " & txtMesAno.Text & ".", MsgBoxStyle.Exclamation, "Folha.Net")
            Exit Sub
        End If
        txtDeducaoDependente.Text = Format(rs.Fields("deducao_dep").Value, "Standard")

        If Modulos.classMySQL.ConsultarParametros("SELECT faixa_inicial, faixa_final, percentual, valor_deduzir FROM irpf_detalhe WHERE id_irpf = @p0 ORDER BY faixa_inicial", rs, rs.Fields("id").Value) Then
            Do Until rs.EOF Or faixa = 6
                faixa = faixa + 1
                tpImposto.Controls("txtInicio" & faixa).Text = Format(rs.Fields("faixa_inicial").Value, "Standard")
                tpImposto.Controls("txtFim" & faixa).Text = Format(rs.Fields("faixa_final").Value, "Standard")
                tpImposto.Controls("txtPercentual" & faixa).Text = Format(rs.Fields("percentual").Value, "Standard")
                tpImposto.Controls("txtDeducao" & faixa).Text = Format(rs.Fields("valor_deduzir").Value, "Standard")
                If rs.Fields("percentual").Value = 0 Then txtLimiteIsencao.Text = Format(rs.Fields("faixa_final").Value, "Standard")
                rs.MoveNext()
            Loop
        End If

        If Modulos.classMySQL.ConsultarParametros("SELECT valor FROM salario_minimo WHERE ano_mes <= @p0 ORDER BY ano_mes DESC LIMIT 1", rs, CInt(txtMesAno.Text & "12")) AndAlso Not rs.EOF Then
            txtSalarioMinimo.Text = Format(rs.Fields("valor").Value, "Standard")
        End If

        tcPrincipal.Visible = True
    End Sub

    ''' <summary>
    ''' Writes the DIRF file of the calendar year ano to Diretorio, in the Receita Federal's record
    ''' layout (fields separated by "|"): the header Dirf (reference year, calendar year,
    ''' rectifying S/N, receipt number, layout id), the person in charge RESPO and the company DECPJ
    ''' from empresa, then for each revenue code (0561 employees, 0588 RPA) IDREC and, for each
    ''' beneficiary with income tax withheld in the year, BPFDEC followed by RTRT (taxable income),
    ''' RTPO (official pension), RTDP (dependants) and RTIRF (tax withheld), each with the twelve
    ''' months and the 13th salary in cents, empty when zero; a record whose values are all zero is
    ''' left out. The amounts are the rel_irrf rows of the payments made in the year. Ends with
    ''' FIMDirf.
    ''' </summary>
    Private Sub GerarArquivo(ByVal ano As String)
        Dim rs As New ADODB.Recordset
        Dim linhas As New List(Of String)
        Dim strSQL As String

        If ano.Length < 4 Then
            MsgBox("Ano é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        If txtIdentificadorLayout.Text.Trim = String.Empty Then
            MsgBox("Layout DIRF é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        If rbRetificadoraSim.Checked And txtNumeroRecibo.Text.Trim = String.Empty Then
            MsgBox("Número do recibo é obrigatório para a declaração retificadora.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        Try
            If Not Modulos.classMySQL.Consultar("SELECT * FROM empresa ORDER BY id LIMIT 1", rs, True, True) OrElse rs.EOF Then
                MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Exit Sub
            End If

            linhas.Add("Dirf|" & CStr(CInt(ano) + 1) & "|" & ano & "|" & IIf(rbRetificadoraSim.Checked, "S", "N") & "|" & txtNumeroRecibo.Text.Trim & "|" & txtIdentificadorLayout.Text.Trim.ToUpper & "|")
            linhas.Add("RESPO|" & Modulos.classPrincipal.DesFormatar(rs.Fields("cpfPessoaContato").Value) & "|" & Modulos.classPrincipal.Retira_Acentuacao(rs.Fields("nomePessoaContato").Value & "").Trim & "|" &
                       Modulos.classPrincipal.DesFormatar(rs.Fields("dddFoneContato").Value) & "|" & Modulos.classPrincipal.DesFormatar(rs.Fields("foneContato").Value) & "||||")
            linhas.Add("DECPJ|" & Modulos.classPrincipal.DesFormatar(rs.Fields("cnpj").Value) & "|" & Modulos.classPrincipal.Retira_Acentuacao(rs.Fields("razao_social").Value & "").Trim & "|0|" &
                       Modulos.classPrincipal.DesFormatar(rs.Fields("cpfPessoaContato").Value) & "|N|N|N|N|N|N|N|N||")

            strSQL = "SELECT IF(r.tipo_funcionario = 'RPA', '0588', '0561') receita, IFNULL(IF(r.tipo_funcionario = 'RPA', t.cpf, c.cpf), '') cpf_beneficiario, MAX(r.nome) nome, "
            strSQL &= "IF(r.tipo = '13º Salário', 13, MONTH(r.data_pagamento)) mes, SUM(r.base_calculo) rendimento, SUM(r.abatimentos) previdencia, "
            strSQL &= "SUM(r.dependentes) dependentes, SUM(r.valor) imposto "
            strSQL &= "FROM rel_irrf r LEFT JOIN colaborador c ON r.id_colaborador = c.id LEFT JOIN terceiro t ON r.id_colaborador = t.id "
            strSQL &= "WHERE YEAR(r.data_pagamento) = @p0 AND (SELECT SUM(x.valor) FROM rel_irrf x WHERE x.id_colaborador = r.id_colaborador "
            strSQL &= "AND (x.tipo_funcionario = 'RPA') = (r.tipo_funcionario = 'RPA') AND YEAR(x.data_pagamento) = @p0) > 0 "
            strSQL &= "GROUP BY receita, cpf_beneficiario, mes ORDER BY receita, cpf_beneficiario, mes"
            If Not Modulos.classMySQL.ConsultarParametros(strSQL, rs, CInt(ano)) Then
                MsgBox("Problemas ao ler os valores de imposto de renda do ano.", vbExclamation, "Processo cancelado")
                Exit Sub
            End If

            Dim receita As String = String.Empty
            Dim cpf As String = String.Empty
            Dim aberto As Boolean = False
            Dim valores(3, 13) As Double
            Do
                If rs.EOF OrElse rs.Fields("receita").Value <> receita OrElse rs.Fields("cpf_beneficiario").Value <> cpf Then
                    ' The beneficiary read so far is complete: one record per kind of value.
                    If aberto Then
                        Dim registros() As String = {"RTRT", "RTPO", "RTDP", "RTIRF"}
                        For r As Integer = 0 To 3
                            Dim linha As String = registros(r) & "|"
                            Dim total As Double = 0
                            For m As Integer = 1 To 13
                                total += valores(r, m)
                                linha &= IIf(valores(r, m) = 0, "", CStr(CLng(Math.Round(valores(r, m) * 100)))) & "|"
                            Next
                            If total <> 0 Then linhas.Add(linha)
                        Next
                    End If
                    If rs.EOF Then Exit Do
                    If rs.Fields("receita").Value <> receita Then
                        receita = rs.Fields("receita").Value
                        linhas.Add("IDREC|" & receita & "|")
                    End If
                    cpf = rs.Fields("cpf_beneficiario").Value
                    aberto = True
                    linhas.Add("BPFDEC|" & Modulos.classPrincipal.DesFormatar(cpf) & "|" & Modulos.classPrincipal.Retira_Acentuacao(rs.Fields("nome").Value & "").Trim & "||N|N|")
                    ReDim valores(3, 13)
                End If
                valores(0, rs.Fields("mes").Value) += rs.Fields("rendimento").Value
                valores(1, rs.Fields("mes").Value) += rs.Fields("previdencia").Value
                valores(2, rs.Fields("mes").Value) += rs.Fields("dependentes").Value
                valores(3, rs.Fields("mes").Value) += rs.Fields("imposto").Value
                rs.MoveNext()
            Loop
            linhas.Add("FIMDirf|")

            NomeArquivo = "DIRF" & ano & ".txt"
            ' The folder is written with \ as on Windows; here it takes this system's separator.
            System.IO.Directory.CreateDirectory(Diretorio.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
            FileClose(1)
            FileOpen(1, Diretorio & NomeArquivo, OpenMode.Output)
            For Each linha As String In linhas
                PrintLine(1, TAB(0), linha)
            Next
            FileClose(1)

            MsgBox("O arquivo Dirf, com o nome " & NomeArquivo & " foi salvo com sucesso.", MsgBoxStyle.Information, "Ok")
        Catch ex As Exception
            FileClose(1)
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
