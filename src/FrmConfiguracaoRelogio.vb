' Edits how each clock model's marking type, date, time and PIS fields are positioned and sized,
' stored in relogioConfiguracao. On load, the model list is filled from relogio_cadastro. Picking
' a model parses its id from the item text, clears the boxes and loads any saved row. Saving
' checks the fields, then updates when txtCodigoPrincipal holds a code and inserts otherwise.
' txtCodigoPrincipal is the state shared by loading and saving: an empty box means insert.
Imports Modulos

Public Class FrmConfiguracaoRelogio
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub FrmConfiguracaoRelogio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the list is filled here, so the fields stay empty until a model is chosen.
        carregarModelos()
    End Sub
    ''' <summary>
    ''' Fills the model list with items shaped "NN - descricao", for example id 7 becomes "07 - "
    ''' plus the description. The text before the first " - " is read back as the id and the text
    ''' after it as the description, so both depend on this exact shape.
    ''' </summary>
    Private Sub carregarModelos()
        Dim sql As String
        Dim rsModelos As New ADODB.Recordset
        sql = "select * from relogio_cadastro order by id"
        cmbModeloRelogio.Items.Clear()
        If classMySQL.Consultar(sql, rsModelos, True, True) Then
            If rsModelos.RecordCount > 0 Then
                While rsModelos.EOF = False
                    cmbModeloRelogio.Items.Add(Format(rsModelos.Fields("id").Value, "00") & " - " & rsModelos.Fields("descricao").Value)
                    rsModelos.MoveNext()
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one SQL statement as text. Insert and update share the same column list and differ
    ''' only in the leading verb, id_modelo and the where clause.
    ''' </summary>
    Private Sub Salvar()
        Dim sqlExecutar As String
        Dim mensagem As String

        mensagem = ""
        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        ' A code in txtCodigoPrincipal only comes from carregarDetalheConfiguracao finding a saved
        ' row, or from an earlier insert in this method.
        If txtCodigoPrincipal.Text.Trim <> "" Then
            sqlExecutar = "update relogioConfiguracao set "
        Else
            sqlExecutar = "insert into relogioConfiguracao set "
            ' Only the insert sets id_modelo, because the update finds its row through id_modelo
            ' instead. For an item "07 - descricao", InStr finds " - " at 3, so Left takes 2
            ' characters and gives "07".
            sqlExecutar = sqlExecutar & "id_modelo=" & Microsoft.VisualBasic.Left(cmbModeloRelogio.SelectedItem, InStr(cmbModeloRelogio.SelectedItem, " - ") - 1) & ","
        End If
        ' Mid starts three characters past the separator, just after " - ". Doubling backslashes
        ' and single quotes keeps the description inside its quoted literal.
        sqlExecutar = sqlExecutar & "descricao_modelo='" & Replace(Replace(Microsoft.VisualBasic.Mid(cmbModeloRelogio.SelectedItem, InStr(cmbModeloRelogio.SelectedItem, " - ") + 3), "\", "\\"), "'", "''") & "',"
        ' Val reads only a leading number, so "12abc" gives 12 and "abc" gives 0. CInt then rounds
        ' any decimal part.
        sqlExecutar = sqlExecutar & "posicao_tipo_marcacao=" & CInt(Val(txtPosicaoTipoMarcacao.Text)) & ","
        sqlExecutar = sqlExecutar & "posicao_data=" & CInt(Val(txtPosicaoData.Text)) & ","
        sqlExecutar = sqlExecutar & "posicao_hora=" & CInt(Val(txtPosicaoHora.Text)) & ","
        sqlExecutar = sqlExecutar & "posicao_pis=" & CInt(Val(txtPosicaoPis.Text)) & ","
        sqlExecutar = sqlExecutar & "tamanho_tipo_marcacao=" & CInt(Val(txtTamanhoTipoMarcacao.Text)) & ","
        sqlExecutar = sqlExecutar & "tamanho_data=" & CInt(Val(txtTamanhoData.Text)) & ","
        sqlExecutar = sqlExecutar & "tamanho_hora=" & CInt(Val(txtTamanhoHora.Text)) & ","
        ' The last column ends with a space rather than a comma, so the where clause or the end of
        ' the statement can follow.
        sqlExecutar = sqlExecutar & "tamanho_pis=" & CInt(Val(txtTamanhoPis.Text)) & " "
        If txtCodigoPrincipal.Text.Length > 0 Then
            ' The code is the zero-padded text, such as "00007", which the database reads as the
            ' number 7.
            sqlExecutar = sqlExecutar & " where id_modelo=" & txtCodigoPrincipal.Text
        End If
        ' On failure the method returns before storing the code, so txtCodigoPrincipal stays empty
        ' and the next save tries an insert again.
        If classMySQL.Executar(sqlExecutar, True, True, 0) = False Then
            Exit Sub
        End If
        If txtCodigoPrincipal.Text.Length <= 0 Then
            ' The stored text, such as "07", makes the next save an update of the same row.
            txtCodigoPrincipal.Text = Microsoft.VisualBasic.Left(cmbModeloRelogio.SelectedItem, InStr(cmbModeloRelogio.SelectedItem, " - ") - 1)
        End If
        MsgBox("Configuração do Relógio salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")
    End Sub

    ''' <summary>
    ''' Checks the combo and all eight boxes and adds one line per empty field, so the user sees
    ''' every missing field at once. Only the length is checked, so a space or non-numeric text
    ''' passes and later becomes 0 through Val.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True
        If cmbModeloRelogio.Text.Length <= 0 Then
            mensagem = mensagem & "O modelo do relógio é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtPosicaoTipoMarcacao.Text.Length <= 0 Then
            mensagem = mensagem & "A campo posição do tipo de marcação é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtTamanhoTipoMarcacao.Text.Length <= 0 Then
            mensagem = mensagem & "O campo tamanho do tipo de marcação é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtPosicaoData.Text.Length <= 0 Then
            mensagem = mensagem & "A campo posição da data é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtTamanhoData.Text.Length <= 0 Then
            mensagem = mensagem & "O campo tamanho da data é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtPosicaoHora.Text.Length <= 0 Then
            mensagem = mensagem & "A campo posição da hora é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtTamanhoHora.Text.Length <= 0 Then
            mensagem = mensagem & "O campo tamanho da hora é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtPosicaoPis.Text.Length <= 0 Then
            mensagem = mensagem & "O campo posição do PIS é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
        If txtTamanhoPis.Text.Length <= 0 Then
            mensagem = mensagem & "O campo tamanho do PIS é obrigátorio" & vbCrLf
            VerificarCampos = False
        End If
    End Function

    Public Sub carregarDetalheConfiguracao(ByVal codigoConfiguracao As Integer)
        Dim sql As String
        Dim rsPesquisa As New ADODB.Recordset
        ' Clearing first means a model with no saved row leaves txtCodigoPrincipal empty, so
        ' Salvar will insert.
        LimparCampos()
        sql = "select * from relogioConfiguracao where id_modelo =" & codigoConfiguracao
        If classMySQL.Consultar(sql, rsPesquisa, True, True) Then
            If rsPesquisa.RecordCount > 0 Then
                ' The id is shown padded to five digits, so 7 becomes "00007".
                txtCodigoPrincipal.Text = Format(rsPesquisa.Fields("id_modelo").Value, "00000")
                txtPosicaoTipoMarcacao.Text = rsPesquisa.Fields("posicao_tipo_marcacao").Value
                txtPosicaoData.Text = rsPesquisa.Fields("posicao_data").Value
                txtPosicaoHora.Text = rsPesquisa.Fields("posicao_hora").Value
                txtPosicaoPis.Text = rsPesquisa.Fields("posicao_pis").Value
                txtTamanhoTipoMarcacao.Text = rsPesquisa.Fields("tamanho_tipo_marcacao").Value
                txtTamanhoData.Text = rsPesquisa.Fields("tamanho_data").Value
                txtTamanhoHora.Text = rsPesquisa.Fields("tamanho_hora").Value
                txtTamanhoPis.Text = rsPesquisa.Fields("tamanho_pis").Value
            End If
        End If
    End Sub

    Private Sub cmbModeloRelogio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModeloRelogio.SelectedIndexChanged
        ' The check skips the handler while the combo has no text, such as after Items.Clear.
        If cmbModeloRelogio.Text <> "" Then
            ' The id text before " - ", such as "07", is converted to the Integer parameter.
            carregarDetalheConfiguracao(Microsoft.VisualBasic.Left(cmbModeloRelogio.SelectedItem, InStr(cmbModeloRelogio.SelectedItem, " - ") - 1))
        End If
    End Sub

    ''' <summary>
    ''' The combo is left as it is. Emptying txtCodigoPrincipal switches Salvar back to insert.
    ''' </summary>
    Private Sub LimparCampos()
        txtCodigoPrincipal.Text = ""
        txtPosicaoTipoMarcacao.Text = ""
        txtPosicaoData.Text = ""
        txtPosicaoHora.Text = ""
        txtPosicaoPis.Text = ""
        txtTamanhoTipoMarcacao.Text = ""
        txtTamanhoData.Text = ""
        txtTamanhoHora.Text = ""
        txtTamanhoPis.Text = ""
    End Sub
End Class
