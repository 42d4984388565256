' Lets the user pick an eSocial event from a numbered list and hands generation to GeradorArquivo
' with an event code such as "S1200". The load handler fills the main list with no item selected.
' btGerar_Click maps the item's two-digit prefix to a code. For the exclusion event (S-3000), a
' second list is filled from two radio buttons (periodic or non-periodic events), and the chosen
' entry is kept in vArquivoS3000. RetirarAcentuacao is a separate helper that turns accented
' letters and a few symbols into plain letters or spaces.
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parameter is untyped, so it is an Object and the function returns Object. Each Replace
    ''' runs on the result of the one before, and every listed character maps to one character, so
    ''' the text keeps its length. Example: "Ação &amp; Cia [SP]" becomes "Acao E Cia  SP ".
    ''' Characters not listed, such as "ý", pass through unchanged.
    ''' </summary>
    Function RetirarAcentuacao(texto)

        ' Replace compares case-sensitively by default, so lowercase and uppercase accented
        ' letters each need their own line below.
        texto = Replace(texto, "á", "a")
        texto = Replace(texto, "é", "e")
        texto = Replace(texto, "í", "i")
        texto = Replace(texto, "ó", "o")
        texto = Replace(texto, "ú", "u")
        texto = Replace(texto, "à", "a")
        texto = Replace(texto, "è", "e")
        texto = Replace(texto, "ì", "i")
        texto = Replace(texto, "ò", "o")
        texto = Replace(texto, "ù", "u")
        texto = Replace(texto, "â", "a")
        texto = Replace(texto, "ê", "e")
        texto = Replace(texto, "î", "i")
        texto = Replace(texto, "ô", "o")
        texto = Replace(texto, "û", "u")
        texto = Replace(texto, "ä", "a")
        texto = Replace(texto, "ë", "e")
        texto = Replace(texto, "ï", "i")
        texto = Replace(texto, "ö", "o")
        texto = Replace(texto, "ü", "u")
        texto = Replace(texto, "ã", "a")
        texto = Replace(texto, "õ", "o")
        texto = Replace(texto, "ñ", "n")
        texto = Replace(texto, "ç", "c")
        texto = Replace(texto, "Á", "A")
        texto = Replace(texto, "É", "E")
        texto = Replace(texto, "Í", "I")
        texto = Replace(texto, "Ó", "O")
        texto = Replace(texto, "Ú", "U")
        texto = Replace(texto, "À", "A")
        texto = Replace(texto, "È", "E")
        texto = Replace(texto, "Ì", "I")
        texto = Replace(texto, "Ò", "O")
        texto = Replace(texto, "Ù", "U")
        texto = Replace(texto, "Â", "A")
        texto = Replace(texto, "Ê", "E")
        texto = Replace(texto, "Î", "I")
        texto = Replace(texto, "Ô", "O")
        texto = Replace(texto, "Û", "U")
        texto = Replace(texto, "Ä", "A")
        texto = Replace(texto, "Ë", "E")
        texto = Replace(texto, "Ï", "I")
        texto = Replace(texto, "Ö", "O")
        texto = Replace(texto, "Ü", "U")
        texto = Replace(texto, "Ã", "A")
        texto = Replace(texto, "Õ", "O")
        texto = Replace(texto, "Ñ", "N")
        texto = Replace(texto, "Ç", "C")
        ' The ordinal indicators become the plain letters they look like. The ampersand becomes
        ' the letter E rather than being dropped.
        texto = Replace(texto, "º", "o")
        texto = Replace(texto, "ª", "a")
        texto = Replace(texto, "&", "E")
        ' Brackets, braces and "ø" become spaces instead of being removed, so the positions of the
        ' other characters do not shift.
        texto = Replace(texto, "[", " ")
        texto = Replace(texto, "]", " ")
        texto = Replace(texto, "{", " ")
        texto = Replace(texto, "}", " ")
        texto = Replace(texto, "ø", " ")

        ' Assigning to the function name sets the return value.
        RetirarAcentuacao = texto

    End Function


    Private Sub frmGeracaoArquivoESocial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the event list when the form opens. btGerar_Click depends on this list being
        ' present, because it reads only the selected item's text.
        carregarTiposArquivos()
    End Sub

    ''' <summary>
    ''' Both radio buttons raise CheckedChanged on one toggle, once for the button being unchecked
    ''' and once for the one being checked. Since each run clears and refills the list, the second
    ''' run leaves the same result. Any exception is swallowed without a message.
    ''' </summary>
    Private Sub carregarTiposArquivosS3000() Handles rbPeriodicoS3000.CheckedChanged, rbNaoPeriodicoS3000.CheckedChanged

        Try

            Me.cmbArquivosS3000.Items.Clear()

            ' If neither radio button is checked, the Else branch runs and the non-periodic list
            ' is shown.
            If Me.rbPeriodicoS3000.Checked = True Then

                ' These prefixes number the S-3000 sub-list on their own (01–05 here, 01–13
                ' below). They are separate from the 01–29 prefixes of cmbTiposArquivos, so "02"
                ' means S-1210 here but S-2200 below.
                Me.cmbArquivosS3000.Items.Add("01 - S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social")
                Me.cmbArquivosS3000.Items.Add("02 - S-1210 - Pagamentos de Rendimentos do Trabalho")
                Me.cmbArquivosS3000.Items.Add("03 - S-1270 - Contratação de Trabalhadores Avulsos Não Portuários")
                Me.cmbArquivosS3000.Items.Add("04 - S-1280 - Informações Complementares aos Eventos Periódicos")
                Me.cmbArquivosS3000.Items.Add("05 - S-1300 - Contribuição Sindical Patronal")

            Else

                ' Evento não periódico :
                Me.cmbArquivosS3000.Items.Add("01 - S-2190 - Registro Preliminar de Trabalhador")
                Me.cmbArquivosS3000.Items.Add("02 - S-2200 - Cadastramento Inicial do Vínculo e Admissão/Ingresso de Trabalhador")
                Me.cmbArquivosS3000.Items.Add("03 - S-2205 - Alteração de Dados Cadastrais do Trabalhador")
                Me.cmbArquivosS3000.Items.Add("04 - S-2206 - Alteração de Contrato de Trabalho/Relação Estatutária")
                Me.cmbArquivosS3000.Items.Add("05 - S-2210 - Comunicação de Acidente de Trabalho")
                Me.cmbArquivosS3000.Items.Add("06 - S-2220 - Monitoramento da Saúde do Trabalhador")
                Me.cmbArquivosS3000.Items.Add("07 - S-2230 - Afastamento Temporário")
                Me.cmbArquivosS3000.Items.Add("08 - S-2240 - Condições Ambientais do Trabalho - Agentes Nocivos")
                Me.cmbArquivosS3000.Items.Add("09 - S-2250 - Aviso Prévio")
                Me.cmbArquivosS3000.Items.Add("10 - S-2299 - Desligamento")
                Me.cmbArquivosS3000.Items.Add("11 - S-2300 - Trabalhador Sem Vínculo de Emprego/Estatutário - Início")
                Me.cmbArquivosS3000.Items.Add("12 - S-2306 - Trabalhador Sem Vínculo de Emprego/Estatutário - Alteração Contratual")
                Me.cmbArquivosS3000.Items.Add("13 - S-2399 - Trabalhador Sem Vínculo de Emprego/Estatutário - Término")

            End If


        Catch ex As Exception

        End Try

    End Sub


    Private Sub carregarTiposArquivos()

        Try

            ' Clearing first means a repeated call does not duplicate the items.
            Me.cmbTiposArquivos.Items.Clear()

            ' The two-digit prefix of each entry is the key that btGerar_Click matches in its
            ' Select Case. Inserting or renumbering an entry here requires the same change to the
            ' Case labels. Otherwise a choice would generate a different event or none at all.
            Me.cmbTiposArquivos.Items.Add("01 - S-1000 - Informações do Empregador/Contribuinte/Órgão Público")
            Me.cmbTiposArquivos.Items.Add("02 - S-1005 - Tabela de Estabelecimentos, Obras ou Unidades de Órgãos Públicos")
            Me.cmbTiposArquivos.Items.Add("03 - S-1010 - Tabela de Rubricas")
            Me.cmbTiposArquivos.Items.Add("04 - S-1020 - Tabela de Lotações Tributárias")
            Me.cmbTiposArquivos.Items.Add("05 - S-1030 - Tabela de Cargos/Empregos Públicos")
            Me.cmbTiposArquivos.Items.Add("06 - S-1050 - Tabela de Horários/Turnos de Trabalho")
            Me.cmbTiposArquivos.Items.Add("07 - S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social")
            Me.cmbTiposArquivos.Items.Add("08 - S-1210 - Pagamentos de Rendimentos do Trabalho")
            Me.cmbTiposArquivos.Items.Add("09 - S-1270 - Contratação de Trabalhadores Avulsos Não Portuários")
            Me.cmbTiposArquivos.Items.Add("10 - S-1280 - Informações Complementares aos Eventos Periódicos")
            Me.cmbTiposArquivos.Items.Add("11 - S-1298 - Reabertura dos Eventos Periódicos")
            Me.cmbTiposArquivos.Items.Add("12 - S-1299 - Fechamento dos Eventos Periódicos")
            Me.cmbTiposArquivos.Items.Add("13 - S-1300 - Contribuição Sindical Patronal")
            Me.cmbTiposArquivos.Items.Add("14 - S-2190 - Registro Preliminar de Trabalhador")
            Me.cmbTiposArquivos.Items.Add("15 - S-2200 - Cadastramento Inicial do Vínculo e Admissão/Ingresso de Trabalhador")
            Me.cmbTiposArquivos.Items.Add("16 - S-2205 - Alteração de Dados Cadastrais do Trabalhador")
            Me.cmbTiposArquivos.Items.Add("17 - S-2206 - Alteração de Contrato de Trabalho/Relação Estatutária")
            Me.cmbTiposArquivos.Items.Add("18 - S-2210 - Comunicação de Acidente de Trabalho")
            Me.cmbTiposArquivos.Items.Add("19 - S-2220 - Monitoramento da Saúde do Trabalhador")
            Me.cmbTiposArquivos.Items.Add("20 - S-2230 - Afastamento Temporário")
            Me.cmbTiposArquivos.Items.Add("21 - S-2240 - Condições Ambientais do Trabalho - Agentes Nocivos")
            Me.cmbTiposArquivos.Items.Add("22 - S-2250 - Aviso Prévio")
            Me.cmbTiposArquivos.Items.Add("23 - S-2299 - Desligamento")
            Me.cmbTiposArquivos.Items.Add("24 - S-2300 - Trabalhador Sem Vínculo de Emprego/Estatutário - Início")
            Me.cmbTiposArquivos.Items.Add("25 - S-2306 - Trabalhador Sem Vínculo de Emprego/Estatutário - Alteração Contratual")
            Me.cmbTiposArquivos.Items.Add("26 - S-2399 - Trabalhador Sem Vínculo de Emprego/Estatutário - Término")
            Me.cmbTiposArquivos.Items.Add("27 - S-3000 - Exclusão de Eventos")
            Me.cmbTiposArquivos.Items.Add("28 - S-5002 - Imposto de Renda Retido na Fonte por Trabalhador")
            Me.cmbTiposArquivos.Items.Add("29 - S-5003 - Informações do FGTS por Trabalhador")

            ' Leaves nothing selected, so Gerar shows a warning until the user picks an event.
            Me.cmbTiposArquivos.SelectedIndex = -1

        Catch ex As Exception
            ' Errors while filling the list are reported but do not stop the form from opening.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Keeps the chosen exclusion target for GeradorArquivo. Mono raises SelectedIndexChanged, not
    ''' TextChanged, for a drop-down list; the list being cleared keeps the last choice.
    ''' </summary>
    Private Sub cmbArquivosS3000_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbArquivosS3000.TextChanged, cmbArquivosS3000.SelectedIndexChanged
        ' Clearing the list sets SelectedIndex to -1. The guard lets that event through without
        ' overwriting the last real choice.
        If cmbArquivosS3000.SelectedIndex >= 0 Then vArquivoS3000 = cmbArquivosS3000.Text
    End Sub

    ''' <summary>
    ''' The monthly/annual choice of S-1210 applies to the remuneration only, not to the termination pay.
    ''' </summary>
    Private Sub rbRenumeracao1210_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRenumeracao1210.CheckedChanged, rbVerbasRescisorias1210.CheckedChanged
        ' Both buttons share this handler, so the group's state always follows whichever button is
        ' now checked.
        GroupBox12.Enabled = rbRenumeracao1210.Checked
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btGerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGerar.Click

        Try

            ' SelectedIndex is -1 both right after load and whenever the user has not chosen an
            ' item.
            If Me.cmbTiposArquivos.SelectedIndex = -1 Then
                MsgBox("Selecione um tipo de arquivo para geração.", MsgBoxStyle.Critical, "Folha.Net")
            Else

                ' Left takes the first two characters of the item text, which is converted from
                ' Object to String. Example: "07 - S-1200 - Remuneração..." gives "07", which then
                ' calls GeradorArquivo("S1200"). A prefix with no matching Case does nothing.
                Dim tipoArquivo As String = Microsoft.VisualBasic.Left(Me.cmbTiposArquivos.SelectedItem, 2)
                Select Case tipoArquivo

                    Case "01" : Me.GeradorArquivo("S1000")  'Informações do Empregador/Contribuinte/Órgão Público
                    Case "02" : Me.GeradorArquivo("S1005")  'Tabela de Estabelecimentos, Obras ou Unidades de Órgãos Públicos
                    Case "03" : Me.GeradorArquivo("S1010")  'Tabela de Rubricas
                    Case "04" : Me.GeradorArquivo("S1020")  'Tabela de Lotações Tributárias 
                    Case "05" : Me.GeradorArquivo("S1030")  'Tabela de Cargos/Empregos Públicos
                    Case "06" : Me.GeradorArquivo("S1050")  'Tabela de Horários/Turnos de Trabalho
                    Case "07" : Me.GeradorArquivo("S1200")  'Evento de Remunerações de Trabalhador vinculado ao Regime Geral de Previd. Social
                    Case "08" : Me.GeradorArquivo("S1210")  'Evento de Pagamentos de Rendimentos do Trabalho
                    Case "09" : Me.GeradorArquivo("S1270")  'Evento de Contratação de Trabalhadores Avulsos Não Portuários
                    Case "10" : Me.GeradorArquivo("S1280")  'Evento de Informações Complementares aos Eventos Periódicos
                    Case "11" : Me.GeradorArquivo("S1298")  'Evento de Reabertura dos Eventos Periódicos
                    Case "12" : Me.GeradorArquivo("S1299")  'Evento de Fechamento dos Eventos Periódicos
                    Case "13" : Me.GeradorArquivo("S1300")  'Evento de Contribuição Sindical Patronal
                    Case "14" : Me.GeradorArquivo("S2190")  'Evento de Registro Preliminar de Trabalhador
                    Case "15" : Me.GeradorArquivo("S2200")  'Evento de Cadastramento Inicial do Vínculo e Admissão/Ingresso de Trabalhador
                    Case "16" : Me.GeradorArquivo("S2205")  'Evento de Alteração de Dados Cadastrais do Trabalhador
                    Case "17" : Me.GeradorArquivo("S2206")  'Evento de Alteração de Contrato de Trabalho/Relação Estatutária
                    Case "18" : Me.GeradorArquivo("S2210")  'Evento de Comunicação de Acidente de Trabalho
                    Case "19" : Me.GeradorArquivo("S2220")  'Evento de Monitoramento da Saúde do Trabalhador
                    Case "20" : Me.GeradorArquivo("S2230")  'Evento de Afastamento Temporário
                    Case "21" : Me.GeradorArquivo("S2240")  'Evento de Condições Ambientais do Trabalho - Agentes Nocivos
                    Case "22" : Me.GeradorArquivo("S2250")  'Evento de Aviso Prévio
                    Case "23" : Me.GeradorArquivo("S2299")  'Evento de Desligamento
                    Case "24" : Me.GeradorArquivo("S2300")  'Evento de Trabalhador Sem Vínculo de Emprego/Estatutário - Início
                    Case "25" : Me.GeradorArquivo("S2306")  'Evento de Trabalhador Sem Vínculo de Emprego/Estatutário - Alteração Contratual
                    Case "26" : Me.GeradorArquivo("S2399")  'Evento de Trabalhador Sem Vínculo de Emprego/Estatutário - Término
                    ' Exclusion needs a protocol number. Without one, the method returns without
                    ' generating anything and without warning the user.
                    Case "27"  'Evento de Exclusão
                        If txtProtocoloS3000.Text = String.Empty Then Exit Sub
                        ' The reload rebuilds the sub-list to match the radio button currently
                        ' checked, and it clears the selection in the process. The entry chosen
                        ' earlier still survives in vArquivoS3000 because of the guard in the
                        ' change handler.
                        Me.carregarTiposArquivosS3000()
                        Me.GeradorArquivo("S3000")
                    Case "28" : Me.GeradorArquivo("S5002")  'Evento de Imposto de Renda Retido na Fonte por Trabalhador 
                    Case "29" : Me.GeradorArquivo("S5003")  'Evento de Informações do FGTS por Trabalhador 

                End Select

            End If

        Catch ex As Exception
            ' Exceptions from any GeradorArquivo call reach this point and are shown to the user
            ' instead of closing the form.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
