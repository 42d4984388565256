' Fills the statement list for one collaborator and year-month: abreDemonstrativo reads matching
' folha_det rows, passing each to addList for a list view row and to Soma with its valor, tipo and
' the three total text boxes. A waiting window covers the query.
Imports Modulos
Imports ADODB

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    Private Sub abreDemonstrativo(ByVal id_colaborador As Double, ByVal ano_mes As Double)
        Dim sql As String

        Dim frm As New Apoio.UI.frmAguarde


        ' The form stays disabled until the end, whether or not the query succeeds.
        Me.Enabled = False
        frm.Show(Me)

        sql = "SELECT * FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador & " And `ano_mes`=" & ano_mes

        Dim rsDet As New Recordset

        lvDemonstrativo.Items.Clear()
        ' Rows are read and the recordset closed only when the query succeeds.
        If classMySQL.Consultar(sql, rsDet, True, True) Then

            If rsDet.RecordCount > 0 Then

                Do While Not rsDet.EOF

                    Call addList(rsDet.Fields("id_evento").Value,
                                 rsDet.Fields("descricao").Value,
                                 rsDet.Fields("tipo").Value,
                                 rsDet.Fields("quantidade").Value,
                                 rsDet.Fields("valor").Value,
                                 rsDet.Fields("tipo_processamento").Value)

                    Call Soma(rsDet.Fields("valor").Value,
                              rsDet.Fields("tipo").Value, txtTotalProventos, txtTotalDescontos, txtTotalLiquido)

                    rsDet.MoveNext()

                Loop

            End If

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

        ' The event id is padded to five digits, e.g. 42 becomes 00042.
        lista = lvDemonstrativo.Items.Add(Format(id_evento, "00000"))
        lista.SubItems.Add(descricao)
        lista.SubItems.Add(tipo)
        ' The Standard format shows two decimals with thousands separators, e.g. 1234.5 becomes
        ' 1,234.50 under an English culture.
        lista.SubItems.Add(Format(quantidade, "Standard"))
        lista.SubItems.Add(Format(valor, "Standard"))
        lista.SubItems.Add(tipo_processamento)

        ' Type D rows turn red and N rows green, while any other type keeps the default colour.
        If tipo = "D" Then
            lista.ForeColor = Color.Red
        ElseIf tipo = "N" Then
            lista.ForeColor = Color.Green
        End If
    End Sub

End Class
