''' <summary>The audit trail: who ran which payroll, time-clock or autônomo process, and for which month.</summary>
Public Module modLocal

    ''' <summary>
    ''' Writes a FOLHA audit row; anoMes and mesAno are stored unchanged in separate columns, so
    ''' callers pass the month in both forms.
    ''' </summary>
    Public Sub GravaRastreamentoFolha(ByVal descricao As String, ByVal anoMes As String, ByVal mesAno As String)
        GravaRastreamento("FOLHA", descricao, anoMes, mesAno)
    End Sub

    Public Sub GravaRastreamentoPonto(ByVal descricao As String, ByVal anoMes As String, ByVal mesAno As String)
        GravaRastreamento("PONTO", descricao, anoMes, mesAno)
    End Sub

    Public Sub GravaRastreamentoLancamentoAutonomo(ByVal descricao As String, ByVal anoMes As String, ByVal mesAno As String)
        GravaRastreamento("AUTONOMO", descricao, anoMes, mesAno)
    End Sub

    Private Sub GravaRastreamento(ByVal modulo As String, ByVal descricao As String, ByVal anoMes As String, ByVal mesAno As String)
        Modulos.classMySQL.ExecutarParametros("INSERT INTO rastreamento (modulo, descricao, ano_mes, mes_ano, usuario, data) VALUES (@p0, @p1, @p2, @p3, @p4, NOW())",
                                              modulo, descricao, anoMes, mesAno, Modulos.classPrincipal.usuario.login)
    End Sub

End Module
