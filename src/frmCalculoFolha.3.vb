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
                              rsDet.Fields("tipo").Value, txtTotalProventos, txtTotalDescontos, txtTotalLiquido)

                    rsDet.MoveNext()

                Loop

            End If

            ' The recordset is closed only when the query succeeded.
            rsDet.Close()
        End If

        frm.Close()
        Me.Enabled = True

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

End Class
