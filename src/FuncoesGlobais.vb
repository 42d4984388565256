Namespace Global.Modulos

    ''' <summary>Lookups the calculation screens share.</summary>
    Public Module FuncoesGlobais

        ''' <summary>
        ''' The employee's salary, its hourly value (salary / monthly hours), the monthly hours, the
        ''' admission date and how the payroll is worked out ("DIA" for daily, "HORA" for hourly). The
        ''' values stay as the caller passed them when the employee has no row.
        ''' </summary>
        Public Sub BuscaSalario(ByVal id_colaborador As Double, ByRef salario_base As Double, ByRef valor_hora As Double, ByRef horas_mensal As Double,
                                Optional ByRef dataAdmissao As Date = Nothing, Optional ByRef tipoCalculoFolha As String = "")
            Dim rs As ADODB.Recordset = Nothing

            If classMySQL.ConsultarParametros("SELECT `data_admissao`, `salario_base`, `horas_mes`, `calculo_mes_dia` FROM `colaborador` WHERE `id` = @p0", rs, id_colaborador) AndAlso Not rs.EOF Then
                salario_base = rs.Fields("salario_base").Value
                horas_mensal = rs.Fields("horas_mes").Value
                valor_hora = salario_base / horas_mensal
                dataAdmissao = rs.Fields("data_admissao").Value
                tipoCalculoFolha = If(rs.Fields("calculo_mes_dia").Value & "" = "1", "DIA", "HORA")
            End If
        End Sub

        ''' <summary>
        ''' Shows a report of the program's rel folder in the viewer, with the rows given and the standard
        ''' header; nothing when the report file is missing.
        ''' </summary>
        Public Sub MostrarRelatorio(ByVal dono As Form, ByVal arquivo As String, ByVal dados As Object, ByVal titulo As String, ByVal subtitulo As String)
            If Not IO.File.Exists(Global.folha.NET.My.Application.Info.DirectoryPath & arquivo) Then Exit Sub
            Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            cryRpt.Load(Global.folha.NET.My.Application.Info.DirectoryPath & arquivo)
            cryRpt.SetDataSource(dados)
            cryRpt.Subreports.Item("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio(titulo, subtitulo, ""))
            Dim tela As New Apoio.UI.frmRelatorio
            tela.cryRpt = cryRpt
            tela.Show(dono)
        End Sub

    End Module

End Namespace
