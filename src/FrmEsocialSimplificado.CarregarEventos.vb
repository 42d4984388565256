Imports System.Security.Cryptography.X509Certificates
Imports System.Math

Imports System.Data.OleDb
Imports System.ServiceModel
Imports System.ServiceModel.Configuration

Imports Microsoft.SqlServer.Types
Imports System.Globalization.CultureInfo

Imports System.Xml.XPath
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form


#Region "CarregarEventos"
    ''' <summary>
    ''' Rebuilds lvEventos from eventosEsocial. Each event type is joined to its own file table to
    ''' get its transmission state, and events with no file are added as 'Aguardando envio'. The
    ''' status and type checkboxes restrict the rows.
    ''' </summary>
    Private Sub CarregarEventos()
        ' Any exception ends the method with a message. lvEventos keeps the rows added up to
        ' that point.
        ' One recordset is used for both the configuration read and the event query, and it is
        ' closed after each.
        Dim Rst As New ADODB.Recordset
        ' The inner Try around the ambiente conversion handles a bad configuration value by
        ' itself. Only failures of the queries, of the recordset calls or of the row formatting
        ' reach the outer Catch.
        Try
            'Esta função irá carregar eventos já gravados a partir da tabela eventosEsocial que foram gerados -------------------------------------------------

            Dim Sql As String = String.Empty
            ' dGeracao, dEnvio, dProcessamento and dData are refilled for each row in the read
            ' loop and are only tested for emptiness there. The dates on screen are formatted
            ' straight from the recordset fields.
            Dim dGeracao As String = String.Empty
            Dim dEnvio As String = String.Empty
            Dim dProcessamento As String = String.Empty
            ' Holds the quoted codigo_geracao values for the IN list of the status filter. It is
            ' built from the checked lvTransmissao items before any SQL is assembled and is then
            ' pasted unchanged into every file-table branch.
            Dim sCodigosTransmissao As String = String.Empty
            ' Holds an OR expression over the first six characters of e.evento. It is built from
            ' lvTipo and pasted into every branch, the pending one included.
            Dim sCodigosTipo As String = String.Empty
            Dim dData As String = String.Empty
            Dim Ambiente As String = String.Empty
            ' Either empty or one clause on codigo_retorno. It is written inside the parentheses
            ' of each status filter, right after the IN list, so it widens that filter with an OR
            ' instead of narrowing it.
            Dim sFiltroRetorno As String = String.Empty

            ' The configuration is read into Rst before the main query. Rst is reused for that
            ' query, so it is closed right after.
            Sql = "Select * From configuracoes_esocial "
            ' The result of Consultar is not tested here. Whether a configuration row exists is
            ' judged from Rst.RecordCount alone.
            classMySQL.Consultar(Sql, Rst, True, True)
            ' Only the current row is read, with no MoveNext, and this query has no Order By. With
            ' more than one configuration row, ambiente comes from whichever row the server
            ' returns first, unlike the settings window, which reads the lowest id.
            If Rst.RecordCount > 0 Then
                Try
                    ' Only the first two characters are converted; "12345" becomes 12. Ambiente is
                    ' a String, so the integer is stored back as text. A NULL or non-numeric value
                    ' throws and falls back to 1. With no configuration row, Ambiente stays empty.
                    Ambiente = CInt(Strings.Left(Rst.Fields("ambiente").Value, 2))
                Catch ex As Exception
                    Ambiente = 1
                End Try
            End If
            ' An open ADODB recordset cannot be opened again. Rst has to be closed before the
            ' second Consultar call reuses it.
            If Not Rst Is Nothing Then
                Rst.Close()
            End If

            ' The list starts with '0' and every append ends with ", ". The '0' added after the
            ' loop absorbs the trailing comma, so the IN list is always valid SQL. Example: with
            ' only 'Enviando' checked the list is "'0', '101', '0'".
            sCodigosTransmissao = "'0', "

            ' 'Enviado - Aguardando processamento', 'Processado' and 'Autorizado' all add the same
            ' code '201'. For them the SQL filter tests only codigo_geracao, and those three states differ
            ' only in codigo_retorno and descricao_retorno, so checking any one of them lists all
            ' three. A code added more than once in the IN list does not change the result.
            For Each Li As ListViewItem In lvTransmissao.Items
                ' Statuses are matched on the exact item text. A change to a caption in
                ' lvTransmissao must be mirrored here, or that status is no longer filtered.
                If Li.Checked And Li.Text = "Enviado - Aguardando processamento" Then
                    ' With all three of these statuses checked the list reads "'0', '201', '201',
                    ' '201', '0'". Besides those three labels, '201' also lets through rows with
                    ' codigo_retorno 500, which the CASE labels 'Erro no serviço'.
                    sCodigosTransmissao = sCodigosTransmissao & "'201', "
                End If
                If Li.Checked And Li.Text = "Processado" Then
                    sCodigosTransmissao = sCodigosTransmissao & "'201', "
                End If
                If Li.Checked And Li.Text = "Autorizado" Then
                    sCodigosTransmissao = sCodigosTransmissao & "'201', "
                End If
                ' This status is matched on codigo_retorno, because in the CASE the label
                ' 'Rejeitado no processamento' comes from codigo_retorno = '407'.
                If Li.Checked And Li.Text = "Rejeitado no processamento" Then
                    ' The clause is assigned, not appended, so it is never written twice. It
                    ' starts with "or", so it only works after the IN list it follows in the
                    ' status filter. With only this status checked the filter becomes
                    ' codigo_geracao in ('0', '0') or codigo_retorno='407', which keeps just the
                    ' 407 rows.
                    sFiltroRetorno = "or ev.codigo_retorno='407' "
                End If
                If Li.Checked And Li.Text = "Rejeitado no envio" Then
                    ' These five generation codes give a single status, the same five that the
                    ' 'Rejeitado no envio' WHEN of the CASE tests. A code added to one list has to
                    ' be added to the other, or the row is labelled without being listed, or
                    ' listed without being labelled.
                    sCodigosTransmissao = sCodigosTransmissao & "'401', '402', '403', '404', '405', "
                End If
                If Li.Checked And Li.Text = "Enviando" Then
                    ' '101' is the only code for this status, the same single code the 'Enviando'
                    ' WHEN tests.
                    sCodigosTransmissao = sCodigosTransmissao & "'101', "
                End If
                If Li.Checked And Li.Text = "Erro no serviço" Then
                    ' '301' and '500' are the generation codes of the last 'Erro no serviço' WHEN.
                    ' This box does not list rows labelled 'Erro no serviço' through
                    ' codigo_geracao '201' with codigo_retorno 500.
                    sCodigosTransmissao = sCodigosTransmissao & "'301', '500', "
                End If
                If Li.Checked And Li.Text = "Processado com advertência" Then
                    ' '202' pairs with 'Processado com advertência', the last WHEN of the CASE.
                    sCodigosTransmissao = sCodigosTransmissao & "'202', "
                End If
            Next
            ' Example: if 'Rejeitado no envio' comes before 'Processado com advertência' in
            ' lvTransmissao and both are checked, the finished list is "'0', '401', '402', '403',
            ' '404', '405', '202', '0'". The '0' entries also let through any row whose
            ' codigo_geracao is literally '0'. No WHEN tests that code, so such a row shows an
            ' empty situacao.
            sCodigosTransmissao = sCodigosTransmissao & "'0'"
            If sCodigosTransmissao = String.Empty Then
                sCodigosTransmissao = "'0'"
            End If
            ' The seed term gives the following "or" clauses something to attach to, so the
            ' expression is valid even when no type is checked. Each checked type adds one OR on
            ' the first six characters of e.evento.
            sCodigosTipo = "(substring(e.evento,1,6) = '000000') "
            ' Every lvTipo item is tested against every code below. The item order in lvTipo
            ' therefore only changes the order of the OR terms, never the rows selected.
            For Each Li As ListViewItem In lvTipo.Items
                ' Only the first six characters of the item text are compared, so an item must
                ' start with the code, e.g. "S-1200 ...". Renaming an item so it no longer starts
                ' with its code silently drops it from the filter.
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1000" Then
                    ' The code is compared with e.evento, the event's own text, while each branch
                    ' join tests evento_arquivo_esocial, which holds the bare number such as
                    ' '1000'. If the two disagree, for example e.evento starts with 'S-1200' while
                    ' evento_arquivo_esocial is '1210', the row joins the S-1210 table but is kept
                    ' or dropped by the S-1200 box.
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1000') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1005" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1005') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1010" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1010') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1020" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1020') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1030" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1030') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1050" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1050') "
                End If
                ' Example: with only the S-1200 item checked, sCodigosTipo holds the '000000'
                ' seed, this S-1200 term and one S-3000 term per lvTipo item. With
                ' cbMarcarTodosTipo checked, only events whose e.evento starts with 'S-1200',
                ' 'S-3000' or '000000' are listed.
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1200" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1200') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1210" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1210') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1270" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1270') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1280" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1280') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1298" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1298') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1299" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1299') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-1300" Then
                    ' Each code has its own If, and an item's first six characters can equal only
                    ' one code. An item that matches none of them adds nothing except the S-3000
                    ' term that follows the checks.
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-1300') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2190" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2190') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2200" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2200') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2205" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2205') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2206" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2206') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2210" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2210') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2220" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2220') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2230" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2230') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2240" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2240') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2250" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2250') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2299" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2299') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2300" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2300') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2306" Then
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2306') "
                End If
                If Li.Checked And Strings.Left(Li.Text, 6) = "S-2399" Then
                    ' A new event type needs a check here and its own UNION branch below. With
                    ' only the branch added, checking cbMarcarTodosTipo would still hide its rows,
                    ' because its code never enters sCodigosTipo.
                    sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-2399') "
                End If
                ' This line sits outside the If blocks, so it runs once per list item, checked or
                ' not. S-3000 is therefore always part of the type filter, repeated once per item.
                ' The repeated OR terms do not change the result.
                sCodigosTipo = sCodigosTipo & "or (substring(e.evento,1,6) = 'S-3000') "
            Next

            ' Each branch selects the event columns from e and the transmission columns from one
            ' per-event file table, always aliased ev. The CASE and the filters can therefore
            ' refer to ev the same way in every branch.
            Sql = "(Select e.id, e.evento As tipo, e.usuario, "
            ' The first matching WHEN wins, so the order matters. For codigo_geracao '201',
            ' codigo_retorno decides: 0 or NULL gives 'Enviado - Aguardando processamento'; 201
            ' gives 'Autorizado' when descricao_retorno is 'AUTORIZADO' and 'Processado'
            ' otherwise; 500 gives 'Erro no serviço'. Example: geracao '201', retorno 407 fails
            ' the 201 branches and lands on 'Rejeitado no processamento'. A row no WHEN matches
            ' gets a NULL situacao, which shows as an empty column.
            Sql = Sql & "Case "
            ' The ifnull calls turn a NULL codigo_retorno into 0 and a NULL descricao_retorno into
            ' '', so a '201' row with no return yet reaches this WHEN. Without them every
            ' comparison on the NULL would be unknown, and the row would fall through every WHEN
            ' and get a NULL situacao.
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            ' descricao_retorno has no table prefix, so it resolves to whichever joined table has
            ' that column. The query fails as ambiguous if a second joined table gets a column of
            ' the same name.
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            ' The test is an equality, so any other text in descricao_retorno, even text that
            ' begins with 'AUTORIZADO', fails here and has already been labelled 'Processado' by
            ' the WHEN above.
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            ' Trace: codigo_geracao '201' with codigo_retorno 500 fails the three WHENs above,
            ' since 500 is neither 0 nor 201, and ends here as 'Erro no serviço'. With '201', any
            ' other non-zero return code except 407 matches no WHEN and gives a NULL situacao.
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            ' This WHEN ignores codigo_geracao. A row with codigo_geracao '101' and codigo_retorno
            ' 407 is labelled 'Rejeitado no processamento', not 'Enviando', because this WHEN
            ' comes first.
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            ' Trace: codigo_geracao '403' with no return code fails the '201' WHENs and the 407
            ' test, and is labelled 'Rejeitado no envio'.
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            ' Here '500' is a codigo_geracao, unlike the earlier 500, which is a codigo_retorno
            ' under generation '201'. Both give 'Erro no serviço'.
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            ' The situacao alias cannot be used in the WHERE of the same SELECT, so the status
            ' filter tests the raw codes instead. The code lists built from lvTransmissao have to
            ' stay in step with these WHENs.
            Sql = Sql & "End As situacao, "
            ' recibo is ev.protocolo_envio under another name. protocolo_retorno is listed
            ' separately at the end.
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            ' In the file-table branches evento_exclusao comes from the event and
            ' protocolo_retorno from the file table. The pending branch puts '' in both positions.
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            ' The inner join with empresa drops every event whose id_empresa has no empresa row.
            ' It does so in all branches, the pending one included. No empresa column is selected.
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' The type check in the join is what ties id_arquivo_esocial to this table. The
            ' per-event tables can hold the same id, and without the check an event would also
            ' pick up rows from every other event table that shares that id.
            Sql = Sql & "Inner Join arquivo_esocial_s_1000 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1000' "
            ' 'Where 1 = 1' lets each optional filter below start with 'And', whether or not an
            ' earlier filter was written.
            Sql = Sql & "Where 1 = 1 "
            ' The transmission filter is added only while cbMarcarTodosTransmissao is checked.
            ' When it is unchecked, this branch is not restricted by status.
            If cbMarcarTodosTransmissao.Checked Then
                ' Example with 'Enviando' and 'Rejeitado no processamento' checked: And
                ' (ev.codigo_geracao in ('0', '101', '0') or ev.codigo_retorno='407' ). The outer
                ' parentheses keep that OR from spreading to the type filter that follows.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            ' cbMarcarTodosTipo works like cbMarcarTodosTransmissao: while it is unchecked, this
            ' branch lists every type it joins.
            If cbMarcarTodosTipo.Checked Then
                ' The second closing parenthesis ends the branch opened with "(Select". The same
                ' text closes every branch below.
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                ' Without the type filter only the branch's own closing parenthesis is written.
                ' Leaving it out would leave '(Select' open, and the UNION could not be parsed.
                Sql = Sql & ") "
            End If
            ' Every branch from here to the S-3000 one repeats the first branch with only the
            ' per-event table and its event code changed. A change to the CASE, the column list or
            ' the filters has to be made in every branch, S-3000 and the pending branch included.
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1005 events are tied to their file by the text '1005' in evento_arquivo_esocial.
            ' An event with that code whose id_arquivo_esocial has no row in
            ' arquivo_esocial_s_1005 is dropped by the inner join. Since its id_arquivo_esocial is
            ' not zero, the pending branch skips it too, so it is not listed at all.
            Sql = Sql & "Inner Join arquivo_esocial_s_1005 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1005' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' The filter refers to ev, which here is arquivo_esocial_s_1005. The same code
                ' list is therefore tested against each file table's own codigo_geracao and
                ' codigo_retorno.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1010: an event whose evento_arquivo_esocial is '1010' joins here only. Each
            ' numbered branch tests a different code, so an event joins at most one of them. The
            ' S-3000 branch tests e.evento instead, so an event can join both it and one numbered
            ' branch.
            Sql = Sql & "Inner Join arquivo_esocial_s_1010 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1010' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' Trace for S-1010 with the status filter on and only 'Processado com advertência'
                ' checked: a file row with codigo_geracao '202' passes, while one with '101' is
                ' dropped.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace for S-1020: an event with id_arquivo_esocial 7 and evento_arquivo_esocial
            ' '1020' is joined to the row with id 7 of arquivo_esocial_s_1020. Its situacao and
            ' dates come from that row.
            Sql = Sql & "Inner Join arquivo_esocial_s_1020 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1020' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1030: with cbMarcarTodosTipo checked and the S-1030 item unchecked, this branch
            ' still runs. Its type filter keeps none of its rows unless their e.evento starts with
            ' another checked code or with 'S-3000'.
            Sql = Sql & "Inner Join arquivo_esocial_s_1030 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1030' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1050: every file table read through ev needs the columns the branch uses, namely
            ' codigo_geracao, codigo_retorno, data_geracao, data_envio, protocolo_envio, id_lote
            ' and protocolo_retorno. If one table lacks any of them, the whole query fails, not
            ' only its branch.
            Sql = Sql & "Inner Join arquivo_esocial_s_1050 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1050' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' The status filter here is the same text as in every other branch. Changing the
                ' filter in one branch only would make the checkboxes act differently for
                ' different event types.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace for S-1200: an event whose file row has codigo_geracao '202' shows 'Processado
            ' com advertência'. With the status filter on it stays only if that box is checked,
            ' which adds '202' to the IN list.
            Sql = Sql & "Inner Join arquivo_esocial_s_1200 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1200' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1210: if two events point to the same arquivo_esocial_s_1210 row, with the same
            ' id_arquivo_esocial and code '1210', both are listed. Each shows that row's
            ' transmission columns, and the two rows differ in e.id.
            Sql = Sql & "Inner Join arquivo_esocial_s_1210 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1210' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1270: an event whose e.evento begins with 'S-1270' but whose
            ' evento_arquivo_esocial is not '1270' does not join here, even when its
            ' id_arquivo_esocial matches a row of arquivo_esocial_s_1270.
            Sql = Sql & "Inner Join arquivo_esocial_s_1270 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1270' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' Example with the filter on and nothing checked in lvTransmissao: the IN list is
                ' ('0', '0'). Only S-1270 file rows whose codigo_geracao is '0' remain from this
                ' branch.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Example with the status filter on and 'Enviando' checked: an S-1280 event whose file
            ' row has codigo_geracao '101' is kept. One with '201' and no return is dropped from
            ' this branch.
            Sql = Sql & "Inner Join arquivo_esocial_s_1280 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1280' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1298: data_geracao, data_envio, recibo and protocolo_retorno come from the file
            ' row, while data_processamento and data come from eventosEsocial. The event's own
            ' dates can therefore show even where the file row's dates are empty.
            Sql = Sql & "Inner Join arquivo_esocial_s_1298 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1298' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-1299: each branch adds another full SELECT with its CASE, so the query text grows
            ' with every event type added. The whole text is sent in a single Consultar call.
            Sql = Sql & "Inner Join arquivo_esocial_s_1299 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1299' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace for S-1300: an event with evento_arquivo_esocial '1300' whose file row has
            ' codigo_geracao '401' shows 'Rejeitado no envio'. With the status filter on it stays
            ' only if that box is checked, which adds '401' to '405'.
            Sql = Sql & "Inner Join arquivo_esocial_s_1300 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '1300' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2190 rows get the same constant 'Produção' as every other branch, and the loop
            ' gives them the same 'S.1.0' layout. Nothing in arquivo_esocial_s_2190 changes those
            ' two columns.
            Sql = Sql & "Inner Join arquivo_esocial_s_2190 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2190' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' Trace with the status filter on and only 'Enviando' checked: an S-2190 row with
                ' codigo_geracao '101' and codigo_retorno 407 passes through the IN list, but the
                ' CASE shows it as 'Rejeitado no processamento'.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2200: an id_lote or protocolo missing in the arquivo_esocial_s_2200 row arrives as
            ' NULL. The IIf(IsDBNull...) calls in the read loop show it as an empty cell.
            Sql = Sql & "Inner Join arquivo_esocial_s_2200 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2200' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace with the status filter on and only 'Rejeitado no processamento' checked: an
            ' S-2205 event whose file row has codigo_geracao '201' and codigo_retorno 407 passes
            ' through the added OR and shows 'Rejeitado no processamento'.
            Sql = Sql & "Inner Join arquivo_esocial_s_2205 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2205' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace: codigo_geracao '201', codigo_retorno 201 and descricao_retorno 'AUTORIZADO'
            ' in arquivo_esocial_s_2206 give 'Autorizado'. The same row with a NULL
            ' descricao_retorno gives 'Processado', because ifnull turns the NULL into ''.
            Sql = Sql & "Inner Join arquivo_esocial_s_2206 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2206' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2210: with both cbMarcarTodos boxes unchecked this branch has no filter at all. It
            ' lists every S-2210 event that has both a file row and an empresa row.
            Sql = Sql & "Inner Join arquivo_esocial_s_2210 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2210' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2220: the type filter in this branch tests e.evento of the joined event, not a
            ' column of arquivo_esocial_s_2220. An unchecked S-2220 item removes these rows even
            ' though the join matched.
            Sql = Sql & "Inner Join arquivo_esocial_s_2220 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2220' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' An S-2230 file row whose codigo_geracao no status adds, for example '999', and whose
            ' return is not 407 is hidden while cbMarcarTodosTransmissao is checked. While that
            ' box is unchecked the row is shown with an empty situacao.
            Sql = Sql & "Inner Join arquivo_esocial_s_2230 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2230' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' codigo_geracao is compared with quoted values, as text. The IN list holds
                ' exactly the strings written by the lvTransmissao loop.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2240: nothing in the query limits events to one empresa. Every event joined to an
            ' existing empresa row is listed, here those that point to arquivo_esocial_s_2240.
            Sql = Sql & "Inner Join arquivo_esocial_s_2240 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2240' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace with the status filter on and the list '0', '101', '0': an S-2250 event whose
            ' file row has codigo_geracao '202' is dropped here, even though the CASE would label
            ' it 'Processado com advertência'.
            Sql = Sql & "Inner Join arquivo_esocial_s_2250 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2250' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2299: a file row with codigo_geracao '301' shows 'Erro no serviço'. The status
            ' filter keeps it only if 'Erro no serviço' is checked, which adds '301' and '500'.
            Sql = Sql & "Inner Join arquivo_esocial_s_2299 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2299' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' S-2300: e.id is the first column and the key shown in the list. Two rows with the
            ' same e.id can both appear when they come from different branches, because UNION
            ' merges only rows that are equal in every column.
            Sql = Sql & "Inner Join arquivo_esocial_s_2300 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2300' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' Trace: an S-2306 event with evento_arquivo_esocial '2306' but id_arquivo_esocial 0
            ' matches no file row here, unless arquivo_esocial_s_2306 has a row with id 0. It is
            ' listed by the pending branch as 'Aguardando envio'.
            Sql = Sql & "Inner Join arquivo_esocial_s_2306 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2306' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If
            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' An event whose evento_arquivo_esocial holds a code with no branch, and whose
            ' e.evento does not start with 'S-3000', joins no file table. With a non-zero
            ' id_arquivo_esocial the pending branch excludes it too, so it does not appear in the
            ' list.
            Sql = Sql & "Inner Join arquivo_esocial_s_2399 ev ON e.id_arquivo_esocial = ev.id And e.evento_arquivo_esocial = '2399' "
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                ' This is the last branch whose join tests evento_arquivo_esocial. The S-3000
                ' branch that follows uses the same filters but a different join condition.
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If


            Sql = Sql & "UNION "
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, "
            Sql = Sql & "Case "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)=0) then 'Enviado - Aguardando processamento' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')<>'AUTORIZADO') then 'Processado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=201 and ifnull(descricao_retorno,'')='AUTORIZADO') then 'Autorizado' "
            Sql = Sql & "when (ev.codigo_geracao='201' and ifnull(ev.codigo_retorno,0)<>0 and ifnull(ev.codigo_retorno,0)=500) then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_retorno='407') then 'Rejeitado no processamento' "
            Sql = Sql & "when (ev.codigo_geracao='401' or ev.codigo_geracao='402' or ev.codigo_geracao='403' or ev.codigo_geracao='404' or ev.codigo_geracao='405') then 'Rejeitado no envio' "
            Sql = Sql & "when (ev.codigo_geracao='101') then 'Enviando' "
            Sql = Sql & "when (ev.codigo_geracao='301' or ev.codigo_geracao='500') then 'Erro no serviço' "
            Sql = Sql & "when (ev.codigo_geracao='202') then 'Processado com advertência' "
            Sql = Sql & "End As situacao, "
            Sql = Sql & "ev.data_geracao, 'Produção' As ambiente, ev.data_envio, e.data_processamento, ev.protocolo_envio as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "ev.id_lote, e.info_complementar, e.data, e.evento_exclusao, ev.protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' The S-3000 branch matches on the first six characters of e.evento, not on
            ' evento_arquivo_esocial like the other branches. Any S-3000 event with a matching id
            ' joins here whatever its evento_arquivo_esocial holds.
            Sql = Sql & "Inner Join arquivo_esocial_s_3000 ev ON e.id_arquivo_esocial = ev.id And substring(e.evento,1,6) = 'S-3000' "
            ' An S-3000 event that also carries a numbered code in evento_arquivo_esocial can join
            ' both that code's table and this one, if both hold a row with its id. It then appears
            ' twice, with different transmission columns.
            Sql = Sql & "Where 1 = 1 "
            If cbMarcarTodosTransmissao.Checked Then
                Sql = Sql & "And (ev.codigo_geracao in (" & sCodigosTransmissao.Trim & ") " & sFiltroRetorno & ") "
            End If
            If cbMarcarTodosTipo.Checked Then
                ' The S-3000 terms in sCodigosTipo match this branch's own e.evento test. While
                ' lvTipo has at least one item, the type filter therefore never removes a row
                ' here.
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                Sql = Sql & ") "
            End If


            ' UNION needs the same number and order of columns in every branch. This branch
            ' supplies '' placeholders for the columns that come from the event tables. Because
            ' UNION drops identical rows, two branches producing the same row show it once.
            Sql = Sql & "UNION "
            ' ambiente is the constant 'Produção' in this and every other branch. The value read
            ' from configuracoes_esocial does not reach the query.
            Sql = Sql & "(Select e.id, e.evento As tipo, e.usuario, 'Aguardando envio' As situacao, '' as data_geracao, 'Produção' As ambiente, '' as data_envio, e.data_processamento, '' as recibo, e.identificador, e.id_arquivo_esocial, e.evento_arquivo_esocial, "
            Sql = Sql & "'' As id_lote, e.info_complementar, e.data, '' as evento_exclusao, '' as protocolo_retorno "
            Sql = Sql & "From eventosEsocial e "
            Sql = Sql & "Inner Join empresa em ON em.id = e.id_empresa "
            ' The id_arquivo_esocial tested next has no table prefix. With only e and em joined it
            ' resolves to eventosEsocial, provided empresa has no column of that name.
            Sql = Sql & "Where 1 = 1 "

            ' Only events that have no file yet, NULL or 0, land in this branch, labelled
            ' 'Aguardando envio'. No status filter is applied here, so these events are listed
            ' whichever status boxes are checked. The type filter still applies.
            Sql = Sql & "And Ifnull(id_arquivo_esocial,0)=0 "

            ' No status filter comes before this, so only the type filter can hide a pending
            ' event. For example, a pending S-2200 event is left out when the S-2200 item is
            ' unchecked, while pending S-3000 events stay, because their term is always in the
            ' list.
            If cbMarcarTodosTipo.Checked Then
                Sql = Sql & "And (" & sCodigosTipo.Trim & ")) "
            Else
                ' Without the type filter the pending branch closes with its own parenthesis, and
                ' every pending event with an empresa row is listed.
                Sql = Sql & ") "
            End If

            ' Placed after the last parenthesized branch, this ORDER BY sorts the whole union by
            ' id, highest first.
            Sql = Sql & "Order By Id Desc "

            ' The list is cleared whenever the query runs. After a failed query, lvEventos keeps
            ' whatever it showed before.
            If classMySQL.Consultar(Sql, Rst, True, True) Then
                lvEventos.Items.Clear()
                ' A positive RecordCount lets the loop start, and the EOF test ends it after the
                ' last row.
                If Rst.RecordCount > 0 Then
                    Do While Not Rst.EOF
                        ' These strings only decide whether a date column gets a value. The
                        ' pending branch returns '' rather than NULL for data_geracao and
                        ' data_envio, so comparing against an empty string covers both cases. The
                        ' displayed date is re-read from the field and converted with CDate.
                        dGeracao = IIf(IsDBNull(Rst.Fields("data_geracao").Value), "", Rst.Fields("data_geracao").Value)
                        ' IIf evaluates both arguments, so the field value is read even when it is
                        ' DBNull, but only the chosen result is assigned. A date value is turned
                        ' into text by the assignment to a String.
                        dEnvio = IIf(IsDBNull(Rst.Fields("data_envio").Value), "", Rst.Fields("data_envio").Value)
                        dProcessamento = IIf(IsDBNull(Rst.Fields("data_processamento").Value), "", Rst.Fields("data_processamento").Value)
                        ' dData is tested much later in the row, after info_complementar, because
                        ' the data column sits near the end of the subitem list.
                        dData = IIf(IsDBNull(Rst.Fields("data").Value), "", Rst.Fields("data").Value)
                        ' Five-digit zero padding: id 42 shows as "00042". Ids with more digits
                        ' keep all of them.
                        lvEventos.Items.Add(Format(Rst.Fields("id").Value, "00000"))
                        ' Every row must add the same subitems in this order to line up with the
                        ' lvEventos columns: tipo, usuario, situacao, the three dates, recibo,
                        ' identificador, the layout, id_arquivo_esocial, evento_arquivo_esocial,
                        ' id_lote, info_complementar, data, evento_exclusao, protocolo_retorno.
                        ' Adding or dropping one shifts every column after it.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("tipo").Value), "", Rst.Fields("tipo").Value))
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("usuario").Value), "", Rst.Fields("usuario").Value))
                        ' A row whose codes match no WHEN has a NULL situacao and gets an empty
                        ' status cell here. Pending rows always show 'Aguardando envio'.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("situacao").Value), "", Rst.Fields("situacao").Value))
                        ' Each date adds a subitem in both arms of the If, so the positions of the
                        ' later columns do not depend on which dates are present.
                        If dGeracao <> String.Empty Then
                            ' CDate reads the field again, and Format writes day/month/year with a
                            ' 24-hour time. A value CDate cannot convert throws with this row
                            ' already in lvEventos but only partly filled.
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(Format(CDate(Rst.Fields("data_geracao").Value), "dd/MM/yyyy HH:mm:ss"))
                        Else
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("")
                        End If
                        ' For pending rows data_envio is '', so the else arm adds the empty cell.
                        If dEnvio <> String.Empty Then
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(Format(CDate(Rst.Fields("data_envio").Value), "dd/MM/yyyy HH:mm:ss"))
                        Else
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("")
                        End If
                        ' data_processamento comes from eventosEsocial in every branch, so pending
                        ' rows can show a processing date too.
                        If dProcessamento <> String.Empty Then
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(Format(CDate(Rst.Fields("data_processamento").Value), "dd/MM/yyyy HH:mm:ss"))
                        Else
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("")
                        End If
                        ' recibo is '' for pending rows, and a NULL send protocol on a file row
                        ' also becomes '', so both show an empty cell.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("recibo").Value), "", Rst.Fields("recibo").Value))
                        ' identificador comes from eventosEsocial and is filled for pending rows
                        ' as well.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("identificador").Value), "", Rst.Fields("identificador").Value))
                        ' The layout column is the fixed text "S.1.0" on every row, not a value
                        ' from the database.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("S.1.0")
                        ' For pending rows id_arquivo_esocial is NULL or 0, shown as an empty cell
                        ' or as "0". For file rows it is the id that was joined.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("id_arquivo_esocial").Value), "", Rst.Fields("id_arquivo_esocial").Value))
                        ' In the numbered branches this holds the bare code the join matched, such
                        ' as '1200'. S-3000 rows show whatever the event stores there.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("evento_arquivo_esocial").Value), "", Rst.Fields("evento_arquivo_esocial").Value))
                        ' id_lote comes from the file table, so pending rows always show it empty.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("id_lote").Value), "", Rst.Fields("id_lote").Value))
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("info_complementar").Value), "", Rst.Fields("info_complementar").Value))
                        ' The reference date is shown without a time part, unlike the generation,
                        ' sending and processing dates.
                        If dData <> String.Empty Then
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(Format(CDate(Rst.Fields("data").Value), "dd/MM/yyyy"))
                        Else
                            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("")
                        End If
                        ' evento_exclusao is the event's own value in file rows but '' in pending
                        ' rows, whatever eventosEsocial holds.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("evento_exclusao").Value), "", Rst.Fields("evento_exclusao").Value))
                        ' protocolo_retorno comes from the file table, so NULL values and pending
                        ' rows show an empty cell.
                        lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(Rst.Fields("protocolo_retorno").Value), "", Rst.Fields("protocolo_retorno").Value))
                        ' Without MoveNext the loop would keep adding the same row.
                        Rst.MoveNext()
                    Loop
                End If
            End If
            ' This closes the recordset of the event query, whether or not it returned rows.
            If Not Rst Is Nothing Then
                ' Rst is local to this call, so closing it here releases the result of the event
                ' query before the method returns.
                Rst.Close()
            End If
        Catch ex As Exception
            ' Rst may already be closed when the exception is raised, either after the
            ' configuration read or after the event query. Closing a closed ADODB recordset raises
            ' an error, which inside this Catch would escape the method, so Close is called only
            ' when Rst is still open.
            If Rst.State <> ADODB.ObjectStateEnum.adStateClosed Then
                Rst.Close()
            End If
            ' Only the exception message is shown, and the exception is not rethrown, so
            ' CarregarEventos returns normally after the message.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
#End Region

End Class
