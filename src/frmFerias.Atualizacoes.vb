' Helpers for the vacation form save computed figures to one row of the ferias table, turn a
' year-month code into a Portuguese month label, and check the form's fields before processing.
' Each update builds its SQL as text and runs it through classMySQL.Executar. On failure, each
' update shows a message and sends ROLLBACK, so the caller must already have a transaction open.
' Only updateMedias and atualizarFerias return a result. updateIRPF, updateFGTS and updateINSS
' give the caller no sign of failure beyond the message box.
Imports Modulos
Imports Modulos.classMySQL
Imports folha.NET.classFuncoes
Imports folha.NET.classTrabalhador
Imports GemBox.Spreadsheet
Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

#Region "Funções Auxiliares"

    Private Function updateMedias(ByVal id_ferias As Double, ByVal valor As Double) As Boolean

        Dim sSQL As String = "update ferias set "
        ' Replace turns the Double into text in the current culture, drops dots, then swaps the
        ' comma for a dot so MySQL reads a decimal. This assumes the culture writes the decimal
        ' part after a comma: 1234,5 becomes "1234.5".
        sSQL &= "valor_media=" & Replace(Replace(valor, ".", ""), ",", ".") & " "
        sSQL &= "WHERE id = " & id_ferias

        If Not Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
            MsgBox("Problemas ao processar médias das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            ' A failed update rolls back the whole open transaction, not just this statement. The
            ' caller is told by the False it returns, and stops the calculation.
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' anoMes must be in yyyyMM form. For example, "202403" gives mes 3 and ano 2024, so the result
    ''' is "MARÇO/2024". Mid returns text that is converted to Int32 implicitly, so non-numeric
    ''' input throws. A month outside 1 to 12 leaves anoMesFormatado as it was.
    ''' </summary>
    Private Sub formatarAnoMes(ByVal anoMes As String, ByRef anoMesFormatado As String)
        Dim mes As Int32 = Mid(anoMes, 5, 2)
        Dim ano As Int32 = Mid(anoMes, 1, 4)

        If mes = 1 Then
            anoMesFormatado = "JANEIRO/" & ano
        ElseIf mes = 2 Then
            anoMesFormatado = "FEVEREIRO/" & ano
        ElseIf mes = 3 Then
            anoMesFormatado = "MARÇO/" & ano
        ElseIf mes = 4 Then
            anoMesFormatado = "ABRIL/" & ano
        ElseIf mes = 5 Then
            anoMesFormatado = "MAIO/" & ano
        ElseIf mes = 6 Then
            anoMesFormatado = "JUNHO/" & ano
        ElseIf mes = 7 Then
            anoMesFormatado = "JULHO/" & ano
        ElseIf mes = 8 Then
            anoMesFormatado = "AGOSTO/" & ano
        ElseIf mes = 9 Then
            anoMesFormatado = "SETEMBRO/" & ano
        ElseIf mes = 10 Then
            anoMesFormatado = "OUTUBRO/" & ano
        ElseIf mes = 11 Then
            anoMesFormatado = "NOVEMBRO/" & ano
        ElseIf mes = 12 Then
            anoMesFormatado = "DEZEMBRO/" & ano
        End If

    End Sub

    ''' <summary>
    ''' Uses the same number conversion and rollback as updateMedias. The caller gets no result, so
    ''' it can't tell whether the row was written.
    ''' </summary>
    Private Sub updateIRPF(ByVal id_ferias As Double, ByVal base_irpf As Double)

        Dim sSQL As String = "update ferias set "
        sSQL &= "base_calculo_irpf=" & Replace(Replace(base_irpf, ".", ""), ",", ".") & " "
        sSQL &= "WHERE id = " & id_ferias

        If Not Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
            MsgBox("Problemas ao processar IRPF das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as updateIRPF, storing the FGTS base.
    ''' </summary>
    Private Sub updateFGTS(ByVal id_ferias As Double, ByVal base_fgts As Double)

        Dim sSQL As String = "update ferias set "
        sSQL &= "base_calculo_fgts=" & Replace(Replace(base_fgts, ".", ""), ",", ".") & " "
        sSQL &= "WHERE id = " & id_ferias

        If Not Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
            MsgBox("Problemas ao processar FGTS das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as updateIRPF, storing the INSS base.
    ''' </summary>
    Private Sub updateINSS(ByVal id_ferias As Double, ByVal base_inss As Double)

        Dim sSQL As String = "update ferias set "
        sSQL &= "base_calculo_inss=" & Replace(Replace(base_inss, ".", ""), ",", ".") & " "
        sSQL &= "WHERE id = " & id_ferias

        If Not Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
            MsgBox("Problemas ao processar INSS das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    Private Function atualizarFerias(ByVal id_ferias As Integer, ByVal valorlLiquidoReceber As Double, ByVal diasFerias As Integer) As Boolean


        Dim sSQL As String = "update ferias set "
        ' diasFerias is an Integer, so the Replace calls leave its digits unchanged. Only the net
        ' amount on the next line needs the decimal conversion.
        sSQL &= "dias=" & Replace(Replace(diasFerias, ".", ""), ",", ".") & ", "
        sSQL &= "valorSalarioReceber=" & Replace(Replace(valorlLiquidoReceber, ".", ""), ",", ".") & " "
        sSQL &= "WHERE id = " & id_ferias

        If Not Modulos.classMySQL.Executar(sSQL, True, True, 0) Then
            MsgBox("Problemas ao processar as informações na base 13º.", MsgBoxStyle.Exclamation, "Processo cancelado")
            ' The caller is told by the False it returns, and stops the calculation.
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Return False
        End If
        Return True

    End Function

    Private Function VerificarCamposFaltas(ByRef mensagem As String) As Boolean

        ' Assigning to the function name sets the default result to True. Each failed check sets
        ' it to False without exiting, so every check still runs.
        VerificarCamposFaltas = True

        'Valida se os campos foram preenchidos
        If txtCodigoColaborador.Text.Length <= 0 Then
            VerificarCamposFaltas = False
            ' Each failure overwrites mensagem instead of appending to it, so the caller sees only
            ' the text of the last check that failed.
            mensagem = "O Código e nome do colaborador é obrigatório." & vbCrLf
        ElseIf txtNome.Text.Length <= 0 Then
            VerificarCamposFaltas = False
            mensagem = "O Código e nome do colaborador é obrigatório." & vbCrLf
        End If

        ' The dates are parsed below with CDate in the current culture, so both fields must hold
        ' parseable dates by that point or CDate throws.
        If dataPeriodoFeriasInicial.Text.Length <= 0 Or dataPeriodoFeriasFinal.Text.Length <= 0 Then
            mensagem = "O periodo de férias é obrigatório." & vbCrLf
            VerificarCamposFaltas = False
        End If


        'verifica se a data final é maior que a data inicial
        Dim dataInicial As Date = CDate(dataPeriodoFeriasInicial.Text)
        Dim dataFinal As Date = CDate(dataPeriodoFeriasFinal.Text)

        'maior =1
        'Menor = -1
        'Igual = 0
        If (DateTime.Compare(dataInicial, dataFinal)) >= 0 Then
            ' Compare returns 0 or more when the start is on or after the end. Equal dates such as
            ' 10/07 and 10/07 give 0, so they also fail.
            mensagem = "A data final de férias não pode ser menor ou igual a data inicial das férias." & vbCrLf
            VerificarCamposFaltas = False
        End If

    End Function

#End Region

End Class
