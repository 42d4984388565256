Namespace Global.Modulos

    ''' <summary>
    ''' The tax-table lookups the calculations share: the INSS ceiling and band (inss, inss_detalhe) and the IRPF
    ''' band (irpf, irpf_detalhe), as the tax-table screens fill them. Each calculation keeps its own BuscaINSS or
    ''' BuscaIRPF, which calls these and keeps the rate, band and deduction it needs.
    ''' </summary>
    Public Module modInss

        ''' <summary>
        ''' Takes faixa_final from the first joined row, meaning the highest-id inss table and its
        ''' highest-id detail row, and uses it as the contribution ceiling.
        ''' </summary>
        Public Sub buscaTetoINSS(ByRef valorTeto As Double)
            Dim sql As String
            Dim Rs As New ADODB.Recordset

            sql = "SELECT `a`.*, `b`.* FROM `inss` `a` "
            sql &= " INNER JOIN `inss_detalhe` `b` ON (`a`.`id` = `b`.`id_inss`) "
            sql &= " ORDER BY `a`.`id` DESC, `b`.`id` DESC"

            valorTeto = 0
            If Modulos.classMySQL.Consultar(sql, Rs, True, True) Then
                If Rs.RecordCount > 0 Then
                    valorTeto = Rs.Fields("faixa_final").Value
                End If
                Rs.Close()
            End If
        End Sub

        ''' <summary>
        ''' The INSS of a base: the band of the table in force in anoMes (the newest whose ano_mes is not after it)
        ''' that holds the base, whose rate applies to the whole base. Sets the rate and the band's id; 0 when no
        ''' band holds the base.
        ''' </summary>
        Public Function BuscaFaixaINSS(ByVal base As Double, ByVal anoMes As String, ByRef percentual As Double, ByRef idFaixa As Integer) As Double
            Dim rs As ADODB.Recordset = Nothing
            percentual = 0
            idFaixa = 0
            Dim sql As String = "SELECT b.id, b.faixa_inicial, b.faixa_final, b.percentual FROM inss a INNER JOIN inss_detalhe b ON a.id = b.id_inss " &
                                "WHERE a.id = (SELECT id FROM inss WHERE ano_mes <= @p0 ORDER BY ano_mes DESC, id DESC LIMIT 1) ORDER BY b.faixa_inicial"
            If Not classMySQL.ConsultarParametros(sql, rs, Val(anoMes)) Then Return 0
            Do Until rs.EOF
                If base >= rs.Fields("faixa_inicial").Value AndAlso (base <= rs.Fields("faixa_final").Value OrElse rs.Fields("faixa_final").Value = 0) Then
                    percentual = rs.Fields("percentual").Value
                    idFaixa = rs.Fields("id").Value
                    Exit Do
                End If
                rs.MoveNext()
            Loop
            Return base * percentual / 100
        End Function

        ''' <summary>
        ''' The IRPF rate (percent) of a base, from the newest irpf table: the dependants' deduction
        ''' (qtdDependentes × deducao_dep) comes off the base first, then the band faixa_inicial &lt;= base &lt;
        ''' faixa_final (or an open band, faixa_final = 0) gives the rate and the amount to deduct. 0 when no band
        ''' matches, leaving deducao as it was.
        ''' </summary>
        Public Function BuscaFaixaIRPF(ByRef base As Double, ByVal qtdDependentes As Double, ByRef valorDependentes As Double, ByRef deducao As Double) As Double
            Dim rs As ADODB.Recordset = Nothing
            Dim faixas As ADODB.Recordset = Nothing
            BuscaFaixaIRPF = 0
            If Not classMySQL.Consultar("SELECT * FROM `irpf` ORDER BY `id` DESC", rs) OrElse rs.EOF Then Exit Function
            valorDependentes = 0
            If qtdDependentes > 0 Then
                valorDependentes = qtdDependentes * rs.Fields("deducao_dep").Value
                base = base - valorDependentes
            End If
            If Not classMySQL.ConsultarParametros("SELECT faixa_inicial, faixa_final, percentual, valor_deduzir FROM irpf_detalhe WHERE id_irpf = @p0", faixas, rs.Fields("id").Value) Then Exit Function
            Do Until faixas.EOF
                If base >= faixas.Fields("faixa_inicial").Value AndAlso (base < faixas.Fields("faixa_final").Value OrElse faixas.Fields("faixa_final").Value = 0) Then
                    BuscaFaixaIRPF = faixas.Fields("percentual").Value
                    deducao = faixas.Fields("valor_deduzir").Value
                End If
                faixas.MoveNext()
            Loop
        End Function

    End Module

End Namespace
