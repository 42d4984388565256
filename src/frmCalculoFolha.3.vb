Imports Modulos
Imports ADODB

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    Private Sub abreDemonstrativo(ByVal id_colaborador As Double, ByVal ano_mes As Double)
        Dim sql As String

        Dim frm As New Apoio.UI.frmAguarde


        ' The form stays disabled while the wait window is shown and is re-enabled even when the
        ' query fails.
        Me.Enabled = False
        frm.Show(Me)

        sql = "SELECT * FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador & " And `ano_mes`=" & ano_mes

        Dim rsDet As New Recordset

        lvDemonstrativo.Items.Clear()
        If classMySQL.Consultar(sql, rsDet, True, True) Then

            If rsDet.RecordCount > 0 Then

                Do While Not rsDet.EOF

                    Call addList(rsDet.Fields("id_evento").Value,
                                 rsDet.Fields("descricao").Value,
                                 rsDet.Fields("tipo").Value,
                                 rsDet.Fields("quantidade").Value,
                                 rsDet.Fields("valor").Value,
                                 rsDet.Fields("tipo_processamento").Value)

                    ' Totals are accumulated from the same valor and tipo that were just listed.
                    Call Soma(rsDet.Fields("valor").Value,
                              rsDet.Fields("tipo").Value)

                    rsDet.MoveNext()

                Loop

            End If

            ' The recordset is closed only when the query succeeded.
            rsDet.Close()
        End If

        frm.Close()
        Me.Enabled = True

    End Sub

    Private Sub AddEvento(ByVal id_evento As Double,
                          ByVal descricao As String,
                          ByVal quantidade As Double,
                          ByVal valor As Double,
                          ByVal base_inss As Integer,
                          ByVal base_fgts As Integer,
                          ByVal base_irpf As Integer,
                          ByVal base_adicional_noturno As Integer,
                          ByVal base_adicional_ferias As Integer,
                          ByVal base_calculo As String,
                          ByVal tipo_calculo As String,
                          ByVal tipo_processamento As String,
                          ByVal tipo As String,
                          ByVal id_colaborador As Double,
                          ByVal ano_mes As Double,
                          ByVal mes_ano_formatado As String,
                          ByVal valorArquivoS1220 As Integer,
                          ByVal dataReferencia As String,
                          ByVal aposentadoria15anos As Integer,
                          ByVal aposentadoria20anos As Integer,
                          ByVal aposentadoria25anos As Integer,
                          ByVal dataPagamento As String,
                          ByRef registroSalvo As Boolean)

        Dim sql As String

        '---------------------------------------------------
        ' Processo que inclui uma linha na folha de pagamento
        '---------------------------------------------------

        sql = "INSERT INTO `folha_det` SET "
        sql &= "`ano_mes`=" & ano_mes & ","
        sql &= "`id_colaborador`=" & id_colaborador & ","
        sql &= "`id_evento`=" & id_evento & ","
        sql &= "`descricao`='" & SqlTexto(descricao) & "',"
        ' Double-to-string uses the current culture, so under a comma-decimal culture 1234.5
        ' becomes "1.234,5"; dropping "." and turning "," into "." yields the SQL literal 1234.5.
        sql &= "`quantidade`=" & Replace(Replace(quantidade, ".", ""), ",", ".") & ","
        ' Same conversion as quantidade, e.g. "1.500,75" becomes 1500.75.
        sql &= "`valor`=" & Replace(Replace(valor, ".", ""), ",", ".") & ","
        sql &= "`tipo`='" & SqlTexto(tipo) & "',"
        sql &= "`base_inss`=" & base_inss & ","
        sql &= "`base_fgts`=" & base_fgts & ","
        sql &= "`base_irpf`=" & base_irpf & ","
        sql &= "`base_adicional_noturno`=" & base_adicional_noturno & ","
        sql &= "`base_adicional_ferias`=" & base_adicional_ferias & ","
        sql &= "`base_calculo`='" & SqlTexto(base_calculo) & "',"
        sql &= "`tipo_calculo`='" & SqlTexto(tipo_calculo) & "',"
        sql &= "`mes_ano_formatado`='" & SqlTexto(mes_ano_formatado) & "',"
        sql &= "`arquivo_s1220_enviado`=" & valorArquivoS1220 & ","
        sql &= "`dtPagto`='" & SqlTexto(dataPagamento) & "',"
        sql &= "`vrBcCp15`=" & aposentadoria15anos & ","
        sql &= "`vrBcCp20`=" & aposentadoria20anos & ","
        sql &= "`vrBcCp25`=" & aposentadoria25anos & ","
        ' Every line saved here is marked as type 'C'.
        sql &= "`tipo_funcionario`='C',"

        ' Without a reference date the column is left out and keeps its table default.
        If Not dataReferencia = "" Then
            sql &= "`mes_referencia`='" & SqlTexto(dataReferencia) & "',"
        End If
        ' This column has no trailing comma, so it must stay last; optional columns go above it.
        sql &= "`tipo_processamento`='" & SqlTexto(tipo_processamento) & "'"


        If Not Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")

            registroSalvo = False
            ' Failure rolls back the connection's open transaction, if any, and registroSalvo
            ' reports the failure to the caller.
            Executar("ROLLBACK", True, True, 0)
        Else
            registroSalvo = True


            If Me.regIRPF = 1 Then
                Dim rsIRPF As New Recordset
                Dim idUltReg As Integer
                Dim sqlIRPF As String
                idUltReg = 0
                ' On an empty table MAX returns NULL, so the read below fails, idUltReg stays 0
                ' and the first queued record gets id 1.
                sqlIRPF = "SELECT MAX(IFNULL(`id`,0)) id FROM `eventosEsocial` "
                Call Consultar(sqlIRPF, rsIRPF, True, True)
                If rsIRPF.RecordCount > 0 Then
                    Try
                        idUltReg = rsIRPF.Fields("id").Value
                    Catch ex As Exception
                        idUltReg = 0
                    End Try
                End If
                If rsIRPF IsNot Nothing Then
                    rsIRPF.Close()
                End If
                Try

                    ' The next id is the highest existing id plus one, e.g. MAX 41 gives 42.
                    idUltReg = idUltReg + 1
                    sqlIRPF = "INSERT INTO `eventosEsocial` ("
                    sqlIRPF &= "`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`) VALUES ("
                    sqlIRPF &= "" & idUltReg & ", "
                    sqlIRPF &= "'S-5002 - Imposto de Renda Retido na Fonte por Trabalhador.', "
                    sqlIRPF &= "'" & eSocialPendenteEnvio & "', "
                    ' Timestamp in the form MySQL DATETIME accepts, e.g. 2024-01-05 14:30:00.
                    sqlIRPF &= "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    sqlIRPF &= "" & getEmpresa() & ", "
                    sqlIRPF &= "'" & GetGUID() & "', "
                    ' CLng rounds the event id to a whole number before storing it as text.
                    sqlIRPF &= "'" & CLng(id_evento) & "') "
                    Call Executar(sqlIRPF, True, True, 0)
                    ' Clearing the flag means only one S-5002 record is queued per setting of
                    ' regIRPF, however many lines follow.
                    Me.regIRPF = 0
                Catch ex As Exception

                End Try


            End If
        End If

    End Sub

    Private Sub addList(ByVal id_evento As Double,
                        ByVal descricao As String,
                        ByVal tipo As String,
                        ByVal quantidade As Double,
                        ByVal valor As Double,
                        ByVal tipo_processamento As String)

        Dim lista As New ListViewItem

        ' The event id is zero-padded to five digits, e.g. 42 shows as 00042.
        lista = lvDemonstrativo.Items.Add(Format(id_evento, "00000"))
        lista.SubItems.Add(descricao)
        lista.SubItems.Add(tipo)
        ' Standard format shows two decimals with group separators in the current culture.
        lista.SubItems.Add(Format(quantidade, "Standard"))
        lista.SubItems.Add(Format(valor, "Standard"))
        lista.SubItems.Add(tipo_processamento)

        ' D lines show in red, N lines in green, and any other type keeps the default color.
        If tipo = "D" Then
            lista.ForeColor = Color.Red
        ElseIf tipo = "N" Then
            lista.ForeColor = Color.Green
        End If
    End Sub

    '* Purpose    :     Buscar as configurações do evento
    Private Sub BuscaBaseEvento(ByVal id As Double,
                                ByRef forma_base_inss As Boolean,
                                ByRef forma_base_fgts As Boolean,
                                ByRef forma_base_irpf As Boolean,
                                ByRef forma_base_adicional_noturno As Boolean,
                                ByRef forma_base_adicional_ferias As Boolean,
                                ByRef forma_base_periculosidade As Boolean,
                                ByRef forma_base_repousoRemunerado As Boolean,
                                ByRef aposentadoria15anos As Boolean,
                                ByRef aposentadoria20anos As Boolean,
                                ByRef aposentadoria25anos As Boolean,
                                ByRef forma_base_salario_familia As Boolean)


        Dim sql As String

        '---------------------------------------------------
        ' Verificar quais eventos não necessitam calcular o
        ' inss da remuneração
        '---------------------------------------------------

        sql = "SELECT * FROM `evento` WHERE `id`=" & id
        Dim rsEvento As New Recordset
        ' All flags start False so a missing event or a NULL column reads as not part of that
        ' base.
        forma_base_inss = False
        forma_base_fgts = False
        forma_base_irpf = False
        forma_base_adicional_noturno = False
        forma_base_adicional_ferias = False
        forma_base_periculosidade = False
        forma_base_repousoRemunerado = False
        aposentadoria15anos = False
        aposentadoria20anos = False
        aposentadoria25anos = False
        forma_base_salario_familia = False

        If classMySQL.Consultar(sql, rsEvento, True, True) Then
            If rsEvento.RecordCount > 0 Then

                If Not IsDBNull(rsEvento.Fields("base_salarioFamilia").Value) Then
                    ' The stored value is converted to Boolean, so any nonzero value gives True.
                    forma_base_salario_familia = rsEvento.Fields("base_salarioFamilia").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_inss").Value) Then
                    forma_base_inss = rsEvento.Fields("base_inss").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_fgts").Value) Then
                    forma_base_fgts = rsEvento.Fields("base_fgts").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_irpf").Value) Then
                    forma_base_irpf = rsEvento.Fields("base_irpf").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_adicional_noturno").Value) Then
                    forma_base_adicional_noturno = rsEvento.Fields("base_adicional_noturno").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_adicional_ferias").Value) Then
                    forma_base_adicional_ferias = rsEvento.Fields("base_adicional_ferias").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_periculosidade").Value) Then
                    forma_base_periculosidade = rsEvento.Fields("base_periculosidade").Value
                End If

                If Not IsDBNull(rsEvento.Fields("habilitar_calculo_repouso").Value) Then
                    forma_base_repousoRemunerado = rsEvento.Fields("habilitar_calculo_repouso").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp15").Value) Then
                    aposentadoria15anos = rsEvento.Fields("vrBcCp15").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp20").Value) Then
                    aposentadoria20anos = rsEvento.Fields("vrBcCp20").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp25").Value) Then
                    aposentadoria25anos = rsEvento.Fields("vrBcCp25").Value
                End If
            End If
        End If

        rsEvento.Close()

    End Sub

    '* Purpose    :     Buscar o salário do funcionário
    Private Sub BuscaSalario(ByVal id_colaborador As Double,
                             ByRef salario_base As Double,
                             ByRef valor_hora As Double,
                             ByRef horas_mensal As Double,
                             ByRef dataAdmissao As Date,
                             ByRef tipoCalculoFolha As String)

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

    Private Function SqlTexto(ByVal valor As String) As String
        ' MySQL treats backslash as an escape inside string literals, so it is doubled, and a
        ' quote is doubled, e.g. it's becomes it''s.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function
End Class
