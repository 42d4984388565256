' A Windows Forms screen for eSocial events. It fills two checkable filter lists, one of
' transmission statuses and one of event types, and starts with every entry checked. It lists
' events in lvEventos, and selecting one loads that event's inconsistencies from a MySQL table
' whose name is built from the event code. A context menu on lvEventos checks, unchecks or
' re-sorts the events, and varOrdencao carries the sort direction from one click to the next. Two
' query functions each read one S-1000 or S-1005 record, joined to its company row, into local
' strings.
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowDialog with Me as owner opens FrmArquivoEsocial modally, so this screen stays blocked
    ''' until that form closes.
    ''' </summary>
    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click
        Dim oConexao As New FrmArquivoEsocial
        oConexao.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Clears the list before adding, so calling this again rebuilds the ten status entries instead
    ''' of appending duplicates.
    ''' </summary>
    Private Sub CarregarTransmissao()
        lvTransmissao.Items.Clear()

        lvTransmissao.Items.Add("Não enviado")
        lvTransmissao.Items.Add("Aguardando envio")
        lvTransmissao.Items.Add("Enviado - Aguardando processamento")
        lvTransmissao.Items.Add("Processado")
        lvTransmissao.Items.Add("Rejeitado no processamento")
        lvTransmissao.Items.Add("Rejeitado no envio")
        lvTransmissao.Items.Add("Enviando")
        lvTransmissao.Items.Add("Erro no serviço")
        lvTransmissao.Items.Add("Processado com advertência")
        lvTransmissao.Items.Add("Autorizado")
    End Sub

    ''' <summary>
    ''' The two filter lists must be filled before MarcarTodos, or there would be no items to check.
    ''' Setting varOrdencao to 1 makes the first sort click from the context menu sort ascending.
    ''' </summary>
    Private Sub FrmEsocialSimplificado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregarTransmissao()
        CarregarTipo()
        MarcarTodos()
        CarregarEventos()
        varOrdencao = 1
    End Sub

    ''' <summary>
    ''' Rebuilds the event-type filter from scratch, one entry per event code, grouped by code range
    ''' (S-1000s, S-1200s, S-2190 to S-2299, S-2300s).
    ''' </summary>
    Private Sub CarregarTipo()
        lvTipo.Items.Clear()

        lvTipo.Items.Add("S-1000 - Empregador")
        lvTipo.Items.Add("S-1005 - Estabelecimentos")
        lvTipo.Items.Add("S-1010 - Rubricas")
        lvTipo.Items.Add("S-1020 - Lotações")
        lvTipo.Items.Add("S-1030 - Cargos")
        lvTipo.Items.Add("S-1050 - Horários")

        lvTipo.Items.Add("S-1200 - Renum. RGPS")
        lvTipo.Items.Add("S-1210 - Pagto Trabalho")
        lvTipo.Items.Add("S-1270 - Trabalhador Avulso")
        lvTipo.Items.Add("S-1280 - Inform. Complem.")
        lvTipo.Items.Add("S-1298 - Reabertura")
        lvTipo.Items.Add("S-1299 - Fechamento")
        lvTipo.Items.Add("S-1300 - Contrib. Patronal")

        lvTipo.Items.Add("S-2190 - Admissão - Prelim.")
        lvTipo.Items.Add("S-2200 - Admissão")
        lvTipo.Items.Add("S-2205 - Alter. Cadastral")
        lvTipo.Items.Add("S-2206 - Alter. Contrato Trab.")
        lvTipo.Items.Add("S-2210 - CAT")
        lvTipo.Items.Add("S-2220 - Monitor. Saúde")
        lvTipo.Items.Add("S-2230 - Afastamento")
        lvTipo.Items.Add("S-2240 - Cond. Ambientais")
        lvTipo.Items.Add("S-2250 - Aviso Prévio")
        lvTipo.Items.Add("S-2299 - Desligamento")

        lvTipo.Items.Add("S-2300 - Trabalhador Sem Vín. - Inc.")
        lvTipo.Items.Add("S-2306 - Trabalhador Sem Vín. - Alt.")
        lvTipo.Items.Add("S-2399 - Trabalhador Sem Vín. - Tér.")
    End Sub

    ''' <summary>
    ''' Copies the state of the master checkbox onto every status item, so checking it selects all
    ''' statuses and unchecking clears all.
    ''' </summary>
    Private Sub cbMarcarTodosTransmissao_CheckedChanged(sender As Object, e As EventArgs) Handles cbMarcarTodosTransmissao.CheckedChanged
        If cbMarcarTodosTransmissao.Checked = True Then
            For Each oItem As ListViewItem In lvTransmissao.Items
                oItem.Checked = True
            Next
        Else
            For Each oItem As ListViewItem In lvTransmissao.Items
                oItem.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same propagation as the status checkbox, applied to the event-type list.
    ''' </summary>
    Private Sub cbMarcarTodosTipo_CheckedChanged(sender As Object, e As EventArgs) Handles cbMarcarTodosTipo.CheckedChanged
        If cbMarcarTodosTipo.Checked = True Then
            For Each oItem As ListViewItem In lvTipo.Items
                oItem.Checked = True
            Next
        Else
            For Each oItem As ListViewItem In lvTipo.Items
                oItem.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked raises CheckedChanged only when the value actually changes. If a master box
    ''' is already checked, its handler does not run, and the explicit loops below are what check
    ''' every item.
    ''' </summary>
    Private Sub MarcarTodos()
        cbMarcarTodosTransmissao.Checked = True
        cbMarcarTodosTipo.Checked = True

        For Each oItem As ListViewItem In lvTransmissao.Items
            oItem.Checked = True
        Next

        For Each oItem As ListViewItem In lvTipo.Items
            oItem.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Attaches ContextMenu1 to lvEventos on every mouse button press, so a right-click shows that
    ''' menu over the event list.
    ''' </summary>
    Private Sub lvEventos_MouseDown(sender As Object, e As MouseEventArgs) Handles lvEventos.MouseDown
        lvEventos.ContextMenu = ContextMenu1
    End Sub

    ''' <summary>
    ''' Checks every row in the event list, whatever filters were applied when it was loaded.
    ''' </summary>
    Private Sub mnMarcarTodos_Click(sender As Object, e As EventArgs) Handles mnMarcarTodos.Click
        For Each oItem As ListViewItem In lvEventos.Items
            oItem.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every row in the event list.
    ''' </summary>
    Private Sub mnDesmarcarTodos_Click(sender As Object, e As EventArgs) Handles mnDesmarcarTodos.Click
        For Each oItem As ListViewItem In lvEventos.Items
            oItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Sorts lvEventos by its first column and flips the direction each time. When varOrdencao is 1
    ''' it sorts ascending and stores 0; when it is 0 it sorts descending and stores 1. After load,
    ''' the first click sorts ascending and the second descending.
    ''' </summary>
    Private Sub mnInverterMarcacao_Click(sender As Object, e As EventArgs) Handles mnInverterMarcacao.Click
        Dim oSorter As New Modulos.ListViewColumnSorter

        ' Columns.Item(0).Index is the first column's own position, which is 0.
        oSorter.SortColumn = lvEventos.Columns.Item(0).Index

        If varOrdencao = 1 Then
            oSorter.Order = SortOrder.Ascending
            varOrdencao = 0
        Else
            oSorter.Order = SortOrder.Descending
            varOrdencao = 1
        End If

        ' Assigning a new sorter to ListViewItemSorter already triggers a sort; the explicit Sort
        ' call repeats it with the same order.
        lvEventos.ListViewItemSorter = oSorter
        lvEventos.Sort()
    End Sub

    ''' <summary>
    ''' Show with an owner opens the filter form without blocking, so this screen stays usable
    ''' alongside it.
    ''' </summary>
    Private Sub mnMaisOpcoes_Click(sender As Object, e As EventArgs) Handles mnMaisOpcoes.Click
        Dim oFiltroeSocial As New FrmFiltroeSocial
        oFiltroeSocial.Show(Me)
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached at run time with AddHandler.
    ''' </summary>
    Private Sub mnConfiguracoeseSocial_Click(sender As Object, e As EventArgs)
        Dim oConfiguracoes As New FrmConfiguracoeseSocial
        oConfiguracoes.Show(Me)
    End Sub

    ''' <summary>
    ''' Reads sub-item 11 as the event code and sub-item 12 as the lote id from the selected row.
    ''' With several rows selected, the loop leaves the values of the last one. An empty catch ends
    ''' the handler silently on any error.
    ''' </summary>
    Private Sub lvEventos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvEventos.SelectedIndexChanged
        Try
            Dim sSQL As String = String.Empty
            Dim rsConsulta As New ADODB.Recordset

            Dim sEvento As String = String.Empty
            Dim sType As String = String.Empty

            Dim sIdRegistro As String = String.Empty

            For Each oItemEsocial As ListViewItem In lvEventos.SelectedItems
                sEvento = oItemEsocial.SubItems(11).Text
                sType = oItemEsocial.SubItems(10).Text
                sIdRegistro = oItemEsocial.SubItems(12).Text
            Next


            ' SelectedIndexChanged also fires when the selection is cleared, which leaves these
            ' strings empty. The character test matters because the event code is spliced into a
            ' table name: for example, 1000 gives arquivo_esocial_s_1000_inconsistencias, while
            ' anything other than letters, digits or underscore exits here.
            If sEvento = String.Empty Then Exit Sub
            If sIdRegistro = String.Empty Then Exit Sub
            If Not sEvento.All(Function(ch) Char.IsLetterOrDigit(ch) OrElse ch = "_"c) Then Exit Sub


            ' Carrega as inconsistencias
            sSQL = "Select * From arquivo_esocial_s_" & sEvento & "_inconsistencias " & _
                    "Where id_lote = '" & sIdRegistro.Replace("\", "\\").Replace("'", "''") & "' "

            ' The lote id goes inside a quoted MySQL literal, which is why backslashes and single
            ' quotes were doubled when the query was built.
            If classMySQL.Consultar(sSQL, rsConsulta, True, True) = True Then
                ' The grid is cleared only when the query succeeds, so a failed query leaves the
                ' previous event's inconsistencies on screen.
                lvInconsistencias.Items.Clear()

                Do While Not rsConsulta.EOF
                    ' Each row becomes one item: the id zero-padded to five digits (42 becomes
                    ' 00042), then the occurrence code and the description, with NULL turned into
                    ' an empty string.
                    lvInconsistencias.Items.Add(Format(rsConsulta.Fields("id").Value, "00000"))
                    lvInconsistencias.Items(lvInconsistencias.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rsConsulta.Fields("ocorrencia_codigo").Value) = True, "", rsConsulta.Fields("ocorrencia_codigo").Value)).ToString().Trim()
                    lvInconsistencias.Items(lvInconsistencias.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rsConsulta.Fields("ocorrencia_descricao").Value) = True, "", rsConsulta.Fields("ocorrencia_descricao").Value)).ToString().Trim()
                    rsConsulta.MoveNext()
                Loop

            End If

            If rsConsulta IsNot Nothing Then rsConsulta.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects one S-1000 row by id and inner-joins it to empresa through id_empresa, so an event
    ''' without a matching company returns nothing. The situacao column is a fixed literal, and fone
    ''' joins the area code and the number with a space. The table names are prefixed with
    ''' classPrincipal.mySqlDataBase.
    ''' </summary>
    Public Function MostrarEvento1000(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSQL As String = String.Empty
            Dim rsConsulta As New ADODB.Recordset

            Dim sId As String = String.Empty
            Dim sRazao_Social As String = String.Empty
            Dim sTipo_Inscricao As String = String.Empty
            Dim sInscricao As String = String.Empty
            Dim sNat_Juridica As String = String.Empty
            Dim sClass_Tributaria As String = String.Empty
            Dim sCooperativa As String = String.Empty
            Dim sConstrutora As String = String.Empty
            Dim sDesoneracao As String = String.Empty
            Dim sRegistro_Eletronico As String = String.Empty
            Dim sSituacao As String = String.Empty
            Dim sNome As String = String.Empty
            Dim sCpf As String = String.Empty
            Dim sFone As String = String.Empty

            sSQL = "Select "
            sSQL = sSQL & "ev.id, "
            sSQL = sSQL & "e.razao_social, "
            sSQL = sSQL & "ev.tipo_inscricao, "
            sSQL = sSQL & "ev.inscricao, "
            sSQL = sSQL & "e.nat_juridica, "
            sSQL = sSQL & "ev.class_tributaria, "
            sSQL = sSQL & "ev.cooperativa, "
            sSQL = sSQL & "ev.construtora, "
            sSQL = sSQL & "ev.desoneracao, "
            sSQL = sSQL & "ev.registro_eletronico, "
            sSQL = sSQL & "'0 - Situação Normal' As situacao, "
            sSQL = sSQL & "e.nomePessoaContato As nome, "
            sSQL = sSQL & "e.cpfPessoaContato As cpf, "
            sSQL = sSQL & "Concat(e.dddFoneContato, ' ', e.foneContato) As fone "

            sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1000` `ev` "
            sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`empresa` e ON (`e`.`id` = `ev`.`id_empresa`) "
            ' vIdEvento is a Long, so its text here holds only digits and an optional minus sign
            ' before it is wrapped in quotes.
            sSQL = sSQL & "Where `ev`.`id` = '" & vIdEvento & "' "

            If classMySQL.Consultar(sSQL, rsConsulta, True, True) = True Then
                ' With zero rows, every local keeps its empty default. Only the first row is read,
                ' and each NULL column maps to an empty string before CStr.
                If rsConsulta.RecordCount > 0 Then
                    sId = CStr(IIf(IsDBNull(rsConsulta.Fields("id").Value) = True, "", rsConsulta.Fields("id").Value))
                    sRazao_Social = CStr(IIf(IsDBNull(rsConsulta.Fields("razao_social").Value) = True, "", rsConsulta.Fields("razao_social").Value))
                    sTipo_Inscricao = CStr(IIf(IsDBNull(rsConsulta.Fields("tipo_inscricao").Value) = True, "", rsConsulta.Fields("tipo_inscricao").Value))
                    sInscricao = CStr(IIf(IsDBNull(rsConsulta.Fields("inscricao").Value) = True, "", rsConsulta.Fields("inscricao").Value))
                    sNat_Juridica = CStr(IIf(IsDBNull(rsConsulta.Fields("nat_juridica").Value) = True, "", rsConsulta.Fields("nat_juridica").Value))
                    sClass_Tributaria = CStr(IIf(IsDBNull(rsConsulta.Fields("class_tributaria").Value) = True, "", rsConsulta.Fields("class_tributaria").Value))
                    sCooperativa = CStr(IIf(IsDBNull(rsConsulta.Fields("cooperativa").Value) = True, "", rsConsulta.Fields("cooperativa").Value))
                    sConstrutora = CStr(IIf(IsDBNull(rsConsulta.Fields("construtora").Value) = True, "", rsConsulta.Fields("construtora").Value))
                    sDesoneracao = CStr(IIf(IsDBNull(rsConsulta.Fields("desoneracao").Value) = True, "", rsConsulta.Fields("desoneracao").Value))
                    sRegistro_Eletronico = CStr(IIf(IsDBNull(rsConsulta.Fields("registro_eletronico").Value) = True, "", rsConsulta.Fields("registro_eletronico").Value))
                    sSituacao = CStr(IIf(IsDBNull(rsConsulta.Fields("situacao").Value) = True, "", rsConsulta.Fields("situacao").Value))
                    sNome = CStr(IIf(IsDBNull(rsConsulta.Fields("nome").Value) = True, "", rsConsulta.Fields("nome").Value))
                    sCpf = CStr(IIf(IsDBNull(rsConsulta.Fields("cpf").Value) = True, "", rsConsulta.Fields("cpf").Value))
                    sFone = CStr(IIf(IsDBNull(rsConsulta.Fields("fone").Value) = True, "", rsConsulta.Fields("fone").Value))

                End If
            End If

        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Selects the S-1005 row with this id joined to its company. CNAE, RAT, FAP and the adjusted
    ''' RAT come from the event table, and NULL columns map to empty strings exactly as in
    ''' MostrarEvento1000.
    ''' </summary>
    Public Function MostrarEvento1005(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSQL As String = String.Empty
            Dim rsConsulta As New ADODB.Recordset

            Dim sId As String = String.Empty
            Dim sRazao_Social As String = String.Empty
            Dim sTipo_Inscricao As String = String.Empty
            Dim sInscricao As String = String.Empty
            Dim sCnae As String = String.Empty
            Dim sRat As String = String.Empty
            Dim sFap As String = String.Empty
            Dim sRat_Ajustado As String = String.Empty
            Dim sRegistro_Ponto As String = String.Empty
            Dim sJovem_Aprendiz As String = String.Empty
            Dim sDeficiente As String = String.Empty

            sSQL = "Select "
            sSQL = sSQL & "ev.id, "
            sSQL = sSQL & "e.razao_social, "
            sSQL = sSQL & "ev.tipo_inscricao, "
            sSQL = sSQL & "ev.inscricao, "
            sSQL = sSQL & "ev.cnae, "
            sSQL = sSQL & "ev.rat, "
            sSQL = sSQL & "ev.fap, "
            sSQL = sSQL & "ev.rat_ajustado, "

            ' registro_ponto is not a stored column; the query returns the constant 1 for every
            ' row.
            sSQL = sSQL & "'1' as registro_ponto, "

            sSQL = sSQL & "ev.jovem_aprendiz, "
            sSQL = sSQL & "ev.deficiente "

            sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_1005` ev "
            sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`empresa` e ON e.id = ev.id_empresa "
            sSQL = sSQL & "Where ev.id = '" & vIdEvento & "' "

            If classMySQL.Consultar(sSQL, rsConsulta, True, True) = True Then
                ' When no S-1005 row matches, for example because the company join fails, the
                ' fields stay empty.
                If rsConsulta.RecordCount > 0 Then
                    sId = CStr(IIf(IsDBNull(rsConsulta.Fields("id").Value) = True, "", rsConsulta.Fields("id").Value))
                    sRazao_Social = CStr(IIf(IsDBNull(rsConsulta.Fields("razao_social").Value) = True, "", rsConsulta.Fields("razao_social").Value))
                    sTipo_Inscricao = CStr(IIf(IsDBNull(rsConsulta.Fields("tipo_inscricao").Value) = True, "", rsConsulta.Fields("tipo_inscricao").Value))
                    sInscricao = CStr(IIf(IsDBNull(rsConsulta.Fields("inscricao").Value) = True, "", rsConsulta.Fields("inscricao").Value))
                    sCnae = CStr(IIf(IsDBNull(rsConsulta.Fields("cnae").Value) = True, "", rsConsulta.Fields("cnae").Value))
                    sRat = CStr(IIf(IsDBNull(rsConsulta.Fields("rat").Value) = True, "", rsConsulta.Fields("rat").Value))
                    sFap = CStr(IIf(IsDBNull(rsConsulta.Fields("fap").Value) = True, "", rsConsulta.Fields("fap").Value))
                    sRat_Ajustado = CStr(IIf(IsDBNull(rsConsulta.Fields("rat_ajustado").Value) = True, "", rsConsulta.Fields("rat_ajustado").Value))
                    sRegistro_Ponto = CStr(IIf(IsDBNull(rsConsulta.Fields("registro_ponto").Value) = True, "", rsConsulta.Fields("registro_ponto").Value))
                    sJovem_Aprendiz = CStr(IIf(IsDBNull(rsConsulta.Fields("jovem_aprendiz").Value) = True, "", rsConsulta.Fields("jovem_aprendiz").Value))
                    sDeficiente = CStr(IIf(IsDBNull(rsConsulta.Fields("deficiente").Value) = True, "", rsConsulta.Fields("deficiente").Value))

                End If
            End If

        Catch ex As Exception

        End Try
    End Function

End Class
