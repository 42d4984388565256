Imports ADODB

Namespace Global.Modulos

    ''' <summary>Lookups the calculation screens share.</summary>
    Public Module FuncoesGlobais

        '* Purpose    :     Buscar o salário do funcionário
        Public Sub BuscaSalario(ByVal id_colaborador As Double,
                                 ByRef salario_base As Double,
                                 ByRef valor_hora As Double,
                                 ByRef horas_mensal As Double,
                                 Optional ByRef dataAdmissao As Date = Nothing,
                                 Optional ByRef tipoCalculoFolha As String = "")

            Dim sql As String
            Dim rsColaborador As New Recordset

            sql = "SELECT `data_admissao`,`salario_base`,`horas_mes`,`calculo_mes_dia` FROM `colaborador` WHERE `id`=" & id_colaborador

            If classMySQL.Consultar(sql, rsColaborador, True, True) Then

                ' If no employee row exists the ByRef outputs keep the caller's values.
                If rsColaborador.RecordCount > 0 Then
                    salario_base = rsColaborador.Fields("salario_base").Value
                    horas_mensal = rsColaborador.Fields("horas_mes").Value
                    ' Hourly rate is salary over monthly hours, e.g. 2200 / 220 = 10.
                    valor_hora = rsColaborador.Fields("salario_base").Value / rsColaborador.Fields("horas_mes").Value
                    dataAdmissao = rsColaborador.Fields("data_admissao").Value

                    ' Only a value of 1 means daily calculation; anything else is treated as hourly.
                    If rsColaborador.Fields("calculo_mes_dia").Value = 1 Then
                        tipoCalculoFolha = "DIA"
                    Else
                        tipoCalculoFolha = "HORA"
                    End If

                End If

                rsColaborador.Close()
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
