' Writes fixed-width type 32 movement records for one employee's leaves (afastamento) to the file
' open as number 1. It also reports whether an employee has a leave in a period, and refills the
' temp_sefip staging table from payroll and RPA data. buscarAfastamento and verificarAfastamento
' both depend on buscarSefip to turn an afastamento's id_sefip into the code held in sefip.codigo.
' Of the two temp_sefip loaders, only the employee loader empties the table, so it has to run
' before the terceiro loader. Dates from callers are embedded in SQL through TextoSql, and
' employee ids through Val.
Imports Apoio.UI
Imports Modulos
Imports AutoUpdateBatch
Imports System.ServiceModel

Imports System.Security.Cryptography
Imports System.Security
Imports System.Data.Odbc
Imports CrystalDecisions.Shared

Partial Public Class frmGfipGeracao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits type 32 lines for one employee in two passes. The first pass takes leaves whose end
    ''' date falls in the period and that have encerrar = 1; each gives two lines, one with the
    ''' leave's own code and start date and one with Z5 and the return date. The second pass takes
    ''' leaves whose start date falls in the period and that have encerrar = 0; each gives one line.
    ''' A leave with encerrar = 1 that starts but does not end in the period produces nothing here.
    ''' </summary>
    Private Sub buscarAfastamento(vMatriculaEmpregado_30 As String, vDataInicial As String, vDataFinal As String)
        Dim mSQL As String
        Dim rstRecordset As New ADODB.Recordset
        Dim vDataFimAfastamento_32 As String
        Dim vAdmissaoDemissao_32 As String
        Dim vCodigoRazao_32_01 As String
        Dim vCodigoRazaoRaiz_32_01 As String
        Dim vInscricaoEmpresa_32 As String
        Dim vLocalRemuneracao_32 As String
        Dim vBrancos1_32 As String
        Dim vInscricaoTomadorServicoObraOutrasEmpresas_32 As String
        Dim vBrancos2_32 As String
        Dim vPISPASEPCI_32 As String
        Dim vDataAdmissao_32 As String
        Dim vNomeTrabalhador_32 As String
        Dim vCodigoMovimentacao_32 As String
        Dim vDataMovimentacao_32 As String
        Dim vCategoriaTrabalhador_32 As String
        Dim vPosicaoTipoRegistro_10 As String
        Dim vTodasEmpresasDoMesmoGrupo_10 As String
        Dim vInscricaoEmpregador_10 As String
        Dim vBrancos_10 As String
        Dim vCodigoRecolhimentoFGTS_10 As String
        Dim vTipoRecolhimentoInformado_10 As String
        Dim vIndicadorDeAlteracaoProcessamento_10 As String
        Dim vDataDeProcessamentoRecolhimento_10 As String
        Dim vUnidadeLocalPagamento_10 As String
        Dim vNomeDoTrabalhadorOuDoOrgaoOuEmpresa_10 As String
        Dim varDataVazio As String = ""

        mSQL = "Select DISTINCT "
        ' The company CNPJ comes from the form's varCodigoRazao through a scalar subquery, so
        ' every row carries the same value; Limit 1 keeps the subquery to a single value.
        mSQL = mSQL & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & varCodigoRazao & " Limit 1)" & " As vInscricaoEmpresa_32, "
        mSQL = mSQL & "c.pis_pasep vPISPASEPCI_32, "
        mSQL = mSQL & "c.data_admissao vDataAdmissao_32, "
        mSQL = mSQL & "c.nome" & " As vNomeTrabalhador_32, "
        mSQL = mSQL & "r.dataAfastamento vDataMovimentacao_32, "
        mSQL = mSQL & "r.data_fim_afastamento vDataFimAfastamento_32, "
        mSQL = mSQL & "r.id vID, "
        mSQL = mSQL & "r.encerrar vEncerrar, "
        mSQL = mSQL & "c.id_categoria vCategoriaTrabalhador_32, "
        mSQL = mSQL & "r.id_sefip vCodigoMovimentacao_32, "
        mSQL = mSQL & "r.dataRetorno vDataRetorno_32 "
        mSQL = mSQL & "From " & classPrincipal.mySqlDataBase & ".afastamento r "
        mSQL = mSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON (r.id_colaborador = c.id) "
        ' Between is inclusive at both ends, so a leave ending exactly on vDataFinal is included.
        ' The dates go through TextoSql so that a quote or backslash cannot end the SQL literal.
        mSQL = mSQL & "Where r.data_fim_afastamento Between Convert('" & TextoSql(vDataInicial) & "', Date) And Convert('" & TextoSql(vDataFinal) & "', Date) "
        ' Val turns a non-numeric registration into 0. Rows with id_sefip 40 are excluded from
        ' this pass and from every other afastamento query in this file.
        mSQL = mSQL & "AND r.id_colaborador = " & Val(vMatriculaEmpregado_30) & " and id_sefip <> 40 AND encerrar = 1 "
        mSQL = mSQL & "Order By r.data_fim_afastamento "

        Dim var32 As String = ""
        Dim vTXT As String = ""
        Dim vCodigoSefip As String
        Dim vDataAfastamento As String
        Dim vnomeafastado As String
        Dim vRetorno As String
        Dim vCodMovimentacao_10 As String = ""

        Dim vCam1_32 As String = "*"
        Dim vCam2_32 As String = String.Empty

        ' If the query fails or returns no rows, nothing is written and execution goes straight to
        ' closing the recordset.
        If classMySQL.Consultar(mSQL, rstRecordset, True, True) Then
            If rstRecordset.RecordCount > 0 Then
                Do While Not rstRecordset.EOF
                    Dim var32Movimentacao As String = CStr(Year(rstRecordset.Fields("vDataMovimentacao_32").Value)) & CStr(Month(rstRecordset.Fields("vDataMovimentacao_32").Value))
                    var32 = CStr(Year(rstRecordset.Fields("vDataFimAfastamento_32").Value)) & CStr(Month(rstRecordset.Fields("vDataFimAfastamento_32").Value))
                    vPosicaoTipoRegistro_10 = "32"
                    vCodigoRazao_32_01 = "1"
                    ' DBNull columns become empty strings, which the padding below turns into runs
                    ' of zeros or blanks.
                    vCodigoRazaoRaiz_32_01 = IIf(IsDBNull(rstRecordset.Fields("vInscricaoEmpresa_32").Value), "", rstRecordset.Fields("vInscricaoEmpresa_32").Value)
                    vAdmissaoDemissao_32 = ""
                    vLocalRemuneracao_32 = ""
                    vBrancos1_32 = ""
                    vInscricaoTomadorServicoObraOutrasEmpresas_32 = ""
                    vBrancos2_32 = ""
                    vPISPASEPCI_32 = IIf(IsDBNull(rstRecordset.Fields("vPISPASEPCI_32").Value), "", rstRecordset.Fields("vPISPASEPCI_32").Value)
                    vDataAdmissao_32 = IIf(IsDBNull(rstRecordset.Fields("vDataAdmissao_32").Value), "", rstRecordset.Fields("vDataAdmissao_32").Value)
                    vCategoriaTrabalhador_32 = IIf(IsDBNull(rstRecordset.Fields("vCategoriaTrabalhador_32").Value), "", rstRecordset.Fields("vCategoriaTrabalhador_32").Value)
                    ' Accents are stripped and the name is trimmed before it is cut to 70
                    ' characters. A longer name loses its tail rather than being rejected.
                    vNomeTrabalhador_32 = classPrincipal.Retira_Acentuacao(IIf(IsDBNull(rstRecordset.Fields("vNomeTrabalhador_32").Value), "", rstRecordset.Fields("vNomeTrabalhador_32").Value).ToString.Trim)
                    vCodigoMovimentacao_32 = IIf(IsDBNull(rstRecordset.Fields("vCodigoMovimentacao_32").Value), "", rstRecordset.Fields("vCodigoMovimentacao_32").Value)
                    vDataMovimentacao_32 = IIf(IsDBNull(rstRecordset.Fields("vDataMovimentacao_32").Value), "", rstRecordset.Fields("vDataMovimentacao_32").Value)
                    vRetorno = IIf(IsDBNull(rstRecordset.Fields("vDataRetorno_32").Value), "", rstRecordset.Fields("vDataRetorno_32").Value)

                    ' buscarSefip leaves this value untouched when no sefip row matches, so it is
                    ' cleared first and such a leave gets an empty code.
                    vCodMovimentacao_10 = ""
                    buscarSefip(vCodigoMovimentacao_32, vCodMovimentacao_10)

                    '------------------------
                    '-- REGISTRO TIPO 32
                    vTXT = String.Empty
                    '-- Tipo de Registro
                    vTXT = vTXT & Strings.Left(vPosicaoTipoRegistro_10, 2).PadLeft(2, "0")
                    '-- Codigo do Razao
                    vTXT = vTXT & Strings.Left(vCodigoRazao_32_01, 1).PadLeft(1, "0")
                    '-- Codigo Razao Cliente
                    vTXT = vTXT & Strings.Left(vCodigoRazaoRaiz_32_01, 14).PadLeft(14, "0")
                    '-- Local de Remuneracao
                    vTXT = vTXT & Strings.Left(vLocalRemuneracao_32, 1).PadLeft(1, " ")
                    '-- Inscricao Tomador de Servico Obra
                    vTXT = vTXT & Strings.Left(vInscricaoTomadorServicoObraOutrasEmpresas_32, 14).PadLeft(14, " ")
                    '-- PIS do Empregado
                    vTXT = vTXT & Strings.Left(vPISPASEPCI_32, 11).PadLeft(11, "0")
                    '-- Data da Admissao
                    vTXT = vTXT & Strings.Left(DesFormatar(vDataAdmissao_32), 8).PadLeft(8, "0")
                    '-- Categoria do Trabalhador
                    vTXT = vTXT & Strings.Left(vCategoriaTrabalhador_32, 2).PadLeft(2, "0")
                    '-- Nome do Empregado
                    vTXT = vTXT & Strings.Left(vNomeTrabalhador_32, 70).PadRight(70, " ")
                    '-- Ocorrencia
                    vTXT = vTXT & Strings.Left(vCodMovimentacao_10, 2).PadRight(2, " ")
                    '-- Data da Ocorrencia
                    vTXT = vTXT & Strings.Left(DesFormatar(vDataMovimentacao_32), 8).PadLeft(8, "0")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vBrancos2_32, 1).PadRight(1, " ")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vCam2_32, 225).PadRight(225, " ")
                    '-- Asterisco
                    vTXT = vTXT & Strings.Left(vCam1_32, 1).PadRight(1, " ")
                    ' Each line is built field by field: every value is cut to its width, then
                    ' padded. Widths 2+1+14+1+14+11+8+2+70+2+8+1+225+1 give 360 characters, ending
                    ' with the asterisk. For example, PIS "1234567890" becomes "01234567890".
                    ' PrintLine writes to file number 1, so the caller must have opened that file
                    ' first.
                    PrintLine(1, TAB(000), vTXT)


                    ' This second line for the same leave repeats every field except the
                    ' occurrence, which is the fixed code Z5, and the occurrence date, which is
                    ' dataRetorno. A null return date reaches DesFormatar as an empty string.
                    vTXT = String.Empty
                    '-- Tipo de Registro
                    vTXT = vTXT & Strings.Left(vPosicaoTipoRegistro_10, 2).PadLeft(2, "0")
                    '-- Codigo do Razao
                    vTXT = vTXT & Strings.Left(vCodigoRazao_32_01, 1).PadLeft(1, "0")
                    '-- Codigo Razao Cliente
                    vTXT = vTXT & Strings.Left(vCodigoRazaoRaiz_32_01, 14).PadLeft(14, "0")
                    '-- Local de Remuneracao
                    vTXT = vTXT & Strings.Left(vLocalRemuneracao_32, 1).PadLeft(1, " ")
                    '-- Inscricao Tomador de Servico Obra
                    vTXT = vTXT & Strings.Left(vInscricaoTomadorServicoObraOutrasEmpresas_32, 14).PadLeft(14, " ")
                    '-- PIS do Empregado
                    vTXT = vTXT & Strings.Left(vPISPASEPCI_32, 11).PadLeft(11, "0")
                    '-- Data da Admissao
                    vTXT = vTXT & Strings.Left(DesFormatar(vDataAdmissao_32), 8).PadLeft(8, "0")
                    '-- Categoria do Trabalhador
                    vTXT = vTXT & Strings.Left(vCategoriaTrabalhador_32, 2).PadLeft(2, "0")
                    '-- Nome do Empregado
                    vTXT = vTXT & Strings.Left(vNomeTrabalhador_32, 70).PadRight(70, " ")
                    '-- Ocorrencia
                    vTXT = vTXT & Strings.Left("Z5", 2).PadRight(2, " ")
                    '-- Data da Ocorrencia
                    vTXT = vTXT & Strings.Left(DesFormatar(vRetorno), 8).PadLeft(8, "0")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vBrancos2_32, 1).PadRight(1, " ")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vCam2_32, 225).PadRight(225, " ")
                    '-- Asterisco
                    vTXT = vTXT & Strings.Left(vCam1_32, 1).PadRight(1, " ")
                    PrintLine(1, TAB(000), vTXT)

                    ' MoveNext is the only thing that advances the loop. Without it, the loop
                    ' would write the same leave forever.
                    rstRecordset.MoveNext()
                Loop
            End If
        End If
        ' Close sits in a Try with an empty Catch, so a recordset that was never opened does not
        ' throw. The same object is then reused for the second query.
        Try
            If Not rstRecordset Is Nothing Then rstRecordset.Close()
        Catch ex As Exception
        End Try

        ' This pass selects by start date (dataAfastamento) instead of end date, keeps only
        ' encerrar = 0, and orders by start date.
        mSQL = "Select DISTINCT "
        mSQL = mSQL & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & varCodigoRazao & " Limit 1)" & " As vInscricaoEmpresa_32, "
        mSQL = mSQL & "c.pis_pasep vPISPASEPCI_32, "
        mSQL = mSQL & "c.data_admissao vDataAdmissao_32, "
        mSQL = mSQL & "c.nome" & " As vNomeTrabalhador_32, "
        mSQL = mSQL & "r.dataAfastamento vDataMovimentacao_32, "
        mSQL = mSQL & "r.data_fim_afastamento vDataFimAfastamento_32, "
        mSQL = mSQL & "r.id vID, "
        mSQL = mSQL & "r.encerrar vEncerrar, "
        mSQL = mSQL & "c.id_categoria vCategoriaTrabalhador_32, "
        mSQL = mSQL & "r.id_sefip vCodigoMovimentacao_32, "
        mSQL = mSQL & "r.dataRetorno vDataRetorno_32 "
        mSQL = mSQL & "From " & classPrincipal.mySqlDataBase & ".afastamento r "
        mSQL = mSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON (r.id_colaborador = c.id) "
        mSQL = mSQL & "Where r.dataAfastamento Between Convert('" & TextoSql(vDataInicial) & "', Date) And Convert('" & TextoSql(vDataFinal) & "', Date) "
        mSQL = mSQL & "AND r.id_colaborador = " & Val(vMatriculaEmpregado_30) & " and id_sefip <> 40 AND encerrar = 0 "
        mSQL = mSQL & "Order By r.dataAfastamento "

        If classMySQL.Consultar(mSQL, rstRecordset, True, True) Then
            If rstRecordset.RecordCount > 0 Then
                Do While Not rstRecordset.EOF
                    vPosicaoTipoRegistro_10 = "32"
                    vCodigoRazao_32_01 = "1"
                    vCodigoRazaoRaiz_32_01 = IIf(IsDBNull(rstRecordset.Fields("vInscricaoEmpresa_32").Value), "", rstRecordset.Fields("vInscricaoEmpresa_32").Value)
                    vAdmissaoDemissao_32 = ""
                    vLocalRemuneracao_32 = ""
                    vBrancos1_32 = ""
                    vInscricaoTomadorServicoObraOutrasEmpresas_32 = ""
                    vBrancos2_32 = ""
                    vPISPASEPCI_32 = IIf(IsDBNull(rstRecordset.Fields("vPISPASEPCI_32").Value), "", rstRecordset.Fields("vPISPASEPCI_32").Value)
                    vDataAdmissao_32 = IIf(IsDBNull(rstRecordset.Fields("vDataAdmissao_32").Value), "", rstRecordset.Fields("vDataAdmissao_32").Value)
                    vCategoriaTrabalhador_32 = IIf(IsDBNull(rstRecordset.Fields("vCategoriaTrabalhador_32").Value), "", rstRecordset.Fields("vCategoriaTrabalhador_32").Value)
                    vNomeTrabalhador_32 = classPrincipal.Retira_Acentuacao(IIf(IsDBNull(rstRecordset.Fields("vNomeTrabalhador_32").Value), "", rstRecordset.Fields("vNomeTrabalhador_32").Value).ToString.Trim)
                    vCodigoMovimentacao_32 = IIf(IsDBNull(rstRecordset.Fields("vCodigoMovimentacao_32").Value), "", rstRecordset.Fields("vCodigoMovimentacao_32").Value)
                    vDataMovimentacao_32 = IIf(IsDBNull(rstRecordset.Fields("vDataMovimentacao_32").Value), "", rstRecordset.Fields("vDataMovimentacao_32").Value)
                    ' The code is cleared before the lookup for the same reason as in the first
                    ' pass: buscarSefip leaves it unchanged when no sefip row matches.
                    vCodMovimentacao_10 = ""
                    buscarSefip(vCodigoMovimentacao_32, vCodMovimentacao_10)

                    '------------------------
                    '-- REGISTRO TIPO 32
                    vTXT = String.Empty
                    '-- Tipo de Registro
                    vTXT = vTXT & Strings.Left(vPosicaoTipoRegistro_10, 2).PadLeft(2, "0")
                    '-- Codigo do Razao
                    vTXT = vTXT & Strings.Left(vCodigoRazao_32_01, 1).PadLeft(1, "0")
                    '-- Codigo Razao Cliente
                    vTXT = vTXT & Strings.Left(vCodigoRazaoRaiz_32_01, 14).PadLeft(14, "0")
                    '-- Local de Remuneracao
                    vTXT = vTXT & Strings.Left(vLocalRemuneracao_32, 1).PadLeft(1, " ")
                    '-- Inscricao Tomador de Servico Obra
                    vTXT = vTXT & Strings.Left(vInscricaoTomadorServicoObraOutrasEmpresas_32, 14).PadLeft(14, " ")
                    '-- PIS do Empregado
                    vTXT = vTXT & Strings.Left(vPISPASEPCI_32, 11).PadLeft(11, "0")
                    '-- Data da Admissao
                    vTXT = vTXT & Strings.Left(DesFormatar(vDataAdmissao_32), 8).PadLeft(8, "0")
                    '-- Categoria do Trabalhador
                    vTXT = vTXT & Strings.Left(vCategoriaTrabalhador_32, 2).PadLeft(2, "0")
                    '-- Nome do Empregado
                    vTXT = vTXT & Strings.Left(vNomeTrabalhador_32, 70).PadRight(70, " ")
                    '-- Ocorrencia
                    vTXT = vTXT & Strings.Left(vCodMovimentacao_10, 2).PadRight(2, " ")
                    '-- Data da Ocorrencia
                    vTXT = vTXT & Strings.Left(DesFormatar(vDataMovimentacao_32), 8).PadLeft(8, "0")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vBrancos2_32, 1).PadRight(1, " ")
                    '-- Brancos
                    vTXT = vTXT & Strings.Left(vCam2_32, 225).PadRight(225, " ")
                    '-- Asterisco
                    vTXT = vTXT & Strings.Left(vCam1_32, 1).PadRight(1, " ")
                    ' Only one line is written here, with no Z5 return line, because this pass
                    ' covers leaves with encerrar = 0.
                    PrintLine(1, TAB(000), vTXT)

                    rstRecordset.MoveNext()
                Loop
            End If
        End If
        Try
            If Not rstRecordset Is Nothing Then rstRecordset.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the sefip row whose id is the leave's id_sefip and copies its codigo column into
    ''' codigoSefip. If the query fails or no row matches, codigoSefip keeps whatever the caller
    ''' passed in. A DBNull codigo becomes an empty string.
    ''' </summary>
    Private Sub buscarSefip(vCodigoMovimentacao_32 As String, ByRef codigoSefip As String)
        Dim mSQL As String
        Dim rstRecordset As New ADODB.Recordset

        ' Val of an empty or non-numeric code gives 0. The table name is not qualified with
        ' classPrincipal.mySqlDataBase, unlike the afastamento queries.
        mSQL = "SELECT * FROM sefip WHERE id = " & Val(vCodigoMovimentacao_32)
        If classMySQL.Consultar(mSQL, rstRecordset, True, True) Then
            If rstRecordset.RecordCount > 0 Then
                codigoSefip = IIf(IsDBNull(rstRecordset.Fields("codigo").Value), "", rstRecordset.Fields("codigo").Value)
            End If
            ' Close is called only after a successful query; when Consultar fails, the recordset
            ' is left as it is.
            rstRecordset.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets temAtestado to True when the employee has at least one leave (other than id_sefip 40)
    ''' whose start or end date lies in the period. Only a start or end date inside the period
    ''' counts, so a leave that starts before the period and ends after it is not found.
    ''' tipoAfastamento is assigned only when rows exist; with no rows it keeps the caller's value.
    ''' </summary>
    Private Sub verificarAfastamento(vMatriculaEmpregado_30 As String, vDataInicial As String, vDataFinal As String, ByRef tipoAfastamento As String, ByRef temAtestado As Boolean)
        Dim mSQL As String
        Dim rstRecordset As New ADODB.Recordset
        Dim vCodigoMovimentacao_32 As String
        Dim tipoAtestado As String = ""

        mSQL = "Select DISTINCT "
        mSQL = mSQL & "r.dataAfastamento vDataMovimentacao_32, "
        mSQL = mSQL & "r.data_fim_afastamento vDataFimAfastamento_32, "
        mSQL = mSQL & "r.id vID, "
        mSQL = mSQL & "r.encerrar vEncerrar, "
        mSQL = mSQL & "r.id_sefip vCodigoMovimentacao_32, "
        mSQL = mSQL & "r.dataRetorno vDataRetorno_32 "
        mSQL = mSQL & "From " & classPrincipal.mySqlDataBase & ".afastamento r "
        mSQL = mSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON (r.id_colaborador = c.id) "
        ' The OR is wrapped in parentheses so that the employee and id_sefip filters after it
        ' apply to both date conditions.
        mSQL = mSQL & "Where (r.data_fim_afastamento Between Convert('" & TextoSql(vDataInicial) & "', Date) And Convert('" & TextoSql(vDataFinal) & "', Date) "
        mSQL = mSQL & "Or r.dataAfastamento Between Convert('" & TextoSql(vDataInicial) & "', Date) And Convert('" & TextoSql(vDataFinal) & "', Date)) "
        mSQL = mSQL & "AND r.id_colaborador = " & Val(vMatriculaEmpregado_30) & " and id_sefip <> 40  "
        ' Rows are ordered by id and each iteration overwrites tipoAfastamento. For example, with
        ' leaves 12 and 15 in range, the result is the code of leave 15.
        mSQL = mSQL & "Order By r.id "

        ' temAtestado is reset here, so a failed query reports False rather than a leftover value
        ' from the caller.
        temAtestado = False

        If classMySQL.Consultar(mSQL, rstRecordset, True, True) Then
            If rstRecordset.RecordCount > 0 Then
                Do While Not rstRecordset.EOF
                    temAtestado = True
                    Dim var32 As String = CStr(Year(rstRecordset.Fields("vDataMovimentacao_32").Value)) & CStr(Month(rstRecordset.Fields("vDataMovimentacao_32").Value))
                    Dim var322 As String = CStr(Year(rstRecordset.Fields("vDataFimAfastamento_32").Value)) & CStr(Month(rstRecordset.Fields("vDataFimAfastamento_32").Value))
                    vCodigoMovimentacao_32 = IIf(IsDBNull(rstRecordset.Fields("vCodigoMovimentacao_32").Value), "", rstRecordset.Fields("vCodigoMovimentacao_32").Value)
                    ' tipoAtestado is not cleared between iterations. If a later leave's sefip
                    ' lookup finds nothing, the previous leave's code is carried into
                    ' tipoAfastamento.
                    buscarSefip(vCodigoMovimentacao_32, tipoAtestado)
                    tipoAfastamento = tipoAtestado
                    rstRecordset.MoveNext()
                Loop
            End If
        End If
        ' This is the same guarded Close as in buscarAfastamento; any failure while closing is
        ' ignored.
        Try
            If Not rstRecordset Is Nothing Then rstRecordset.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills temp_sefip with one row per employee on the month's payroll (folha): the company's
    ''' CNPJ, the employee's registration data, the FGTS base as remuneration, the 13th-salary INSS
    ''' base of the month, the INSS withheld, the FGTS at 8% and 2%, and the special-retirement
    ''' flag of the month's payroll lines as the occurrence text.
    ''' </summary>
    Private Sub salvarInfomacoesColaboradorTemporario(ap15 As String, ap20 As String, ap25 As String, anoMes As String, dataIni As String, dataFim As String)
        Dim mSQL As String

        ' The table is emptied before the insert, so the rows always reflect a single month. The
        ' terceiro loader appends without deleting, so it must run after this method.
        classMySQL.Executar("DELETE FROM temp_sefip", True, True, 0)

        ' vDataOpcao_30 is filled from data_admissao, the same column used for vDataAdmissao_30.
        mSQL = "INSERT INTO temp_sefip (vInscricaoEmpresa_30, vPISPASEPCI_30, vDataAdmissao_30, vCategoriaTrabalhador_30, vNomeTrabalhador_30, vMatriculaEmpregado_30, "
        mSQL = mSQL & "vNumeroCTPS_30, vSerieCTPS_30, vDataOpcao_30, vDataNascimento_30, vCBO_30, vBaseCalculo13SalarioPrevSocialCompetencia_30, vValorTotal_30, "
        mSQL = mSQL & "vValorDesconto_30, vValorFGTS08_30, vValorFGTS02_30, vOcorrencia_30) "
        ' One row is inserted per folha row for the month. An employee with two folha rows in the
        ' same ano_mes would appear twice.
        mSQL = mSQL & "SELECT (SELECT cnpj FROM empresa WHERE id = @p0 LIMIT 1), c.pis_pasep, c.data_admissao, c.id_categoria, c.nome, c.id, "
        mSQL = mSQL & "c.carteira_trabalho, c.serie, c.data_admissao, c.data_nascimento, cb.cbo, "
        ' SUM over no matching rows yields NULL in SQL, so an employee with no 13th-salary entry
        ' for the month gets NULL in this column, not zero.
        mSQL = mSQL & "(SELECT SUM(t.base_inss) FROM decimoterceiro t WHERE t.id_colaborador = c.id AND t.ano_mes = @p1), "
        mSQL = mSQL & "f.valorBaseFgts, "
        mSQL = mSQL & "(SELECT SUM(d.valor) FROM folha_det d WHERE d.id_colaborador = c.id AND d.ano_mes = @p1 AND d.id_evento = @p2), "
        ' The FGTS event is split by folha_det.quantidade: lines with quantidade 8 go to the 8%
        ' column, and lines with quantidade 2 go to the 2% column. Lines with any other quantidade
        ' are not counted in either column.
        mSQL = mSQL & "(SELECT SUM(d.valor) FROM folha_det d WHERE d.id_colaborador = c.id AND d.ano_mes = @p1 AND d.id_evento = @p3 AND d.quantidade = 8), "
        mSQL = mSQL & "(SELECT SUM(d.valor) FROM folha_det d WHERE d.id_colaborador = c.id AND d.ano_mes = @p1 AND d.id_evento = @p3 AND d.quantidade = 2), "
        ' The CASE checks 15, then 20, then 25. For example, if one line has vrBcCp20 = 1 and
        ' another has vrBcCp25 = 1, but none has vrBcCp15 = 1, the text is Aposentadoria20. With
        ' no flag set, the text is an empty string.
        mSQL = mSQL & "(SELECT CASE WHEN MAX(d.vrBcCp15) = 1 THEN 'Aposentadoria15' WHEN MAX(d.vrBcCp20) = 1 THEN 'Aposentadoria20' "
        mSQL = mSQL & "WHEN MAX(d.vrBcCp25) = 1 THEN 'Aposentadoria25' ELSE '' END FROM folha_det d WHERE d.id_colaborador = c.id AND d.ano_mes = @p1) "
        mSQL = mSQL & "FROM folha f "
        mSQL = mSQL & "INNER JOIN colaborador c ON f.id_colaborador = c.id "
        ' The LEFT JOIN keeps employees who have no CBO; their vCBO_30 is NULL.
        mSQL = mSQL & "LEFT JOIN cbo cb ON c.id_cbo = cb.id "
        mSQL = mSQL & "WHERE f.ano_mes = @p1 "

        ' The values follow the placeholder order: the company id for @p0, the month for @p1, the
        ' INSS event for @p2 and the FGTS event for @p3.
        classMySQL.ExecutarParametros(mSQL, varCodigoRazao, anoMes, modEventos.INSS, modEventos.FGTS)
    End Sub

    ''' <summary>
    ''' Adds to temp_sefip one row per terceiro paid by RPA in the month, as category 13
    ''' (contribuinte individual): the month's INSS base as remuneration and the INSS withheld.
    ''' </summary>
    Private Sub salvarInfomacoesTerceiroTemporario(ap15 As String, ap20 As String, ap25 As String, anoMes As String, dataIni As String, dataFim As String)
        Dim mSQL As String

        ' Columns not listed here (admission, CTPS, option date, 13th base, FGTS) are left to the
        ' table's defaults for terceiro rows.
        mSQL = "INSERT INTO temp_sefip (vInscricaoEmpresa_30, vPISPASEPCI_30, vCategoriaTrabalhador_30, vNomeTrabalhador_30, vMatriculaEmpregado_30, "
        mSQL = mSQL & "vDataNascimento_30, vCBO_30, vValorTotal_30, vValorDesconto_30, vOcorrencia_30) "
        ' Category is the fixed text 13 and the occurrence is an empty string for every terceiro
        ' row.
        mSQL = mSQL & "SELECT (SELECT cnpj FROM empresa WHERE id = @p0 LIMIT 1), t.pis_pasep, '13', t.nome, t.id, t.data_nascimento, cb.cbo, "
        mSQL = mSQL & "(SELECT SUM(r.base_inss) FROM rpa r WHERE r.id_terceiro = t.id AND r.ano_mes = @p1), "
        mSQL = mSQL & "(SELECT SUM(r.valor_inss) FROM rpa r WHERE r.id_terceiro = t.id AND r.ano_mes = @p1), '' "
        mSQL = mSQL & "FROM terceiro t "
        mSQL = mSQL & "LEFT JOIN cbo cb ON t.id_cbo = cb.id "
        ' Only terceiros with at least one RPA in the month are inserted. The IN subquery gives
        ' one row per terceiro, even when that terceiro has several RPAs.
        mSQL = mSQL & "WHERE t.id IN (SELECT r.id_terceiro FROM rpa r WHERE r.ano_mes = @p1) "

        ' Only @p0 (company id) and @p1 (month) are used here, so just those two values are
        ' passed.
        classMySQL.ExecutarParametros(mSQL, varCodigoRazao, anoMes)
    End Sub

    ''' <summary>
    ''' Makes text fit inside a single-quoted MySQL literal: each backslash is doubled, then each
    ''' quote is doubled. For example, O'Brien\x becomes O''Brien\\x. Without the backslash step, a
    ''' value ending in a backslash would escape the closing quote.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

End Class
