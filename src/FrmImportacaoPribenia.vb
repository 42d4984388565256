' Imports spreadsheets of employee, contractor, event and payroll data into MySQL tables, with one
' menu item or button for each sheet layout. Each click handler calls an exportar method. That
' method asks for an .xlsx file, shows a wait form, disables this form, and walks a fixed
' worksheet from row 2 until the first row whose column A is blank. Each row's cells are read as
' text and passed to a matching salvar method. That method builds one INSERT or UPDATE statement
' through TextoSql, NumeroSql and DataSql, sometimes after a buscar lookup turns a description or
' code into an id, and runs it with Modulos.classMySQL.Executar. The update imports match
' colaborador rows by id, so those rows must already exist, as salvarColaborador creates them; any
' exception stops the current import with a message box, and rows already written stay in place.
Imports System.IO
Imports System.Globalization
Imports Modulos.classMySQL
Imports ADODB
Imports Microsoft.VisualBasic
Imports GemBox.Spreadsheet
Imports Apoio.UI

Public Class FrmImportacaoPribenia

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub MenuColaborador_Click(sender As Object, e As EventArgs) Handles MenuColaborador.Click
        exportarColaborador()
    End Sub

    ''' <summary>
    ''' Imports the employee sheet. Each row from row 2 on becomes one new colaborador row through
    ''' salvarColaborador. Columns A to G hold id, name, admission date, marital status, CPF, RG and
    ''' birth date, in that order.
    ''' </summary>
    Private Sub exportarColaborador()
        Dim telaAguarde As New frmAguarde
        ' Every way out of this Try re-enables the form and closes the wait form: the blank-id
        ' stop, the normal end and the Catch. A new exit path must do both, or the form stays
        ' disabled.
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ' FileName was cleared above, so a cancelled dialog leaves no path. File.Exists then
            ' fails, and the method only re-enables the form and closes the wait form.
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            ' Disabling the form while the wait form is shown keeps the user from starting a
            ' second import during this one.
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_Nome As String = "B"
                Dim Col_data_admissao As String = "C"
                Dim Col_estado_civil As String = "D"
                Dim Col_cpf As String = "E"
                Dim Col_rg As String = "F"
                Dim Col_dta_nascimento As String = "G"

                ' A file that GemBox cannot open throws here, before any row is written, and the
                ' Catch reports it.
                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim nome As String
                Dim nascimento As String
                Dim rg As String
                Dim estadoCivil As String
                Dim cpf As String
                Dim admissao As String
                ' Row 1 is treated as headings and skipped. Cells are addressed as A1-style
                ' strings, so column "B" with i = 7 gives cell "B7".
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    ' Cell values are converted to String implicitly. An empty cell gives Nothing,
                    ' which the = "" test below treats the same as an empty string.
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome = ef.Worksheets("FUNCIONARIO").Cells(Col_Nome & CStr(i)).Value
                    nascimento = ef.Worksheets("FUNCIONARIO").Cells(Col_dta_nascimento & CStr(i)).Value
                    rg = ef.Worksheets("FUNCIONARIO").Cells(Col_rg & CStr(i)).Value
                    cpf = ef.Worksheets("FUNCIONARIO").Cells(Col_cpf & CStr(i)).Value
                    estadoCivil = ef.Worksheets("FUNCIONARIO").Cells(Col_estado_civil & CStr(i)).Value
                    admissao = ef.Worksheets("FUNCIONARIO").Cells(Col_data_admissao & CStr(i)).Value
                    ' The first row with a blank id ends the import at once, so rows after a gap
                    ' are never read. The cells already read from that row are discarded.
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If

                    ' Only nome and estadoCivil are trimmed; the other values go on as read. An
                    ' empty name or marital-status cell gives Nothing, Trim then throws, and the
                    ' Catch ends the import after the rows already saved.
                    salvarColaborador(id, nome.Trim, nascimento, rg, cpf, estadoCivil.Trim, admissao)

                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs one INSERT ... SET statement for colaborador. Both dates are rebuilt as
    ''' yyyy-MM-dd text, ano_chegada takes the admission year, and dtAlteracao is the current date.
    ''' </summary>
    Private Sub salvarColaborador(ByVal codFuncionario As String, ByVal nome As String, ByVal dataNascimento As String, ByVal rg As String, ByVal cpf As String, ByVal estadoCivil As String, ByVal dataAdmissao As String)
        Dim sql As String = ""
        Dim data_nasciment As String
        Dim data_admissao As String
        Dim dtCompleta As DateTime = DateTime.Now
        Dim anoChegada As Integer
        ' The dates arrive as text, so CDate parses them with the current culture. Text it cannot
        ' read throws InvalidCastException, and the caller's Catch turns that into a message that
        ' stops the import.
        Dim ano As String = CStr(Year(CDate(dataNascimento)))
        Dim mes As String = CStr(Month(CDate(dataNascimento)))
        ' Month and day are padded to two digits so the text matches yyyy-MM-dd. A month of 3
        ' becomes "03", a day of 5 becomes "05", and 12 stays "12".
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        Dim dia As String = CStr(Day(CDate(dataNascimento)))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        data_nasciment = ano & "-" & mes & "-" & dia

        ' ano, mes and dia are reused for the admission date, so after this block they hold
        ' admission values only.
        ano = CStr(Year(CDate(dataAdmissao)))
        mes = CStr(Month(CDate(dataAdmissao)))
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        dia = CStr(Day(CDate(dataAdmissao)))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        data_admissao = ano & "-" & mes & "-" & dia
        ' Read after ano has been overwritten, so anoChegada is the admission year, not the birth
        ' year, and it is written as quoted text.
        anoChegada = CInt(ano)

        ' Each part ends with a comma except the last, as the SET list needs. A column added at
        ' the end must add a comma to the line before it.
        sql = "insert into colaborador set "
        ' The id goes through NumeroSql, so a numeric id such as 42 is written unquoted and any
        ' other text is quoted.
        sql = sql & "id=" & NumeroSql(codFuncionario) & ","
        sql = sql & "data_nascimento='" & data_nasciment & "',"
        ' The change date is the date of the import itself, not a value from the sheet.
        sql = sql & "dtAlteracao='" & Format(dtCompleta, "yyyy-MM-dd") & "',"
        sql = sql & "data_admissao='" & data_admissao & "',"
        sql = sql & "ano_chegada='" & CStr(anoChegada) & "',"
        sql = sql & "nome='" & TextoSql(nome) & "',"
        sql = sql & "rg='" & TextoSql(rg) & "',"
        sql = sql & "cpf='" & TextoSql(cpf) & "',"
        sql = sql & "estado_civil='" & TextoSql(estadoCivil) & "'"
        ' A False result only leaves this method early. Nothing follows the call either way, and
        ' the caller's loop goes on to the next row.
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuPIS_Click(sender As Object, e As EventArgs) Handles menuPIS.Click
        exportarColaboradorPIS()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for a sheet whose columns A to E hold id, name, CTPS
    ''' number, series and PIS.
    ''' </summary>
    Private Sub exportarColaboradorPIS()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_nome As String = "B"
                Dim Col_numero As String = "C"
                Dim Col_serie As String = "D"
                Dim Col_pis As String = "E"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim pis As String
                Dim nome As String
                Dim numero As String
                Dim serie As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome = ef.Worksheets("FUNCIONARIO").Cells(Col_nome & CStr(i)).Value
                    numero = ef.Worksheets("FUNCIONARIO").Cells(Col_numero & CStr(i)).Value
                    serie = ef.Worksheets("FUNCIONARIO").Cells(Col_serie & CStr(i)).Value
                    pis = ef.Worksheets("FUNCIONARIO").Cells(Col_pis & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarPIS(id, numero, serie, pis)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Updates the colaborador row whose id matches column A. If no such row exists, the statement
    ''' changes nothing. All three values are written as quoted text, exactly as read.
    ''' </summary>
    Private Sub salvarPIS(ByVal codFuncionario As String, ByVal numero As String, ByVal serie As String, ByVal pis As String)
        Dim sql As String = ""

        sql = "update colaborador set "
        sql = sql & "carteira_trabalho='" & TextoSql(numero) & "',"
        sql = sql & "serie='" & TextoSql(serie) & "', "
        sql = sql & "pis_pasep='" & TextoSql(pis) & "'"
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuEnsino_Click(sender As Object, e As EventArgs) Handles menuEnsino.Click
        exportarColaboradorEnsino()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for columns A to D: id, name, education code and education
    ''' description.
    ''' </summary>
    Private Sub exportarColaboradorEnsino()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_Nome As String = "B"
                Dim Col_Codigo_ensino As String = "C"
                Dim Col_descricao_ensino As String = "D"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim nome As String
                Dim idEnsino As String
                Dim descrEnsino As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome = ef.Worksheets("FUNCIONARIO").Cells(Col_Nome & CStr(i)).Value
                    idEnsino = ef.Worksheets("FUNCIONARIO").Cells(Col_Codigo_ensino & CStr(i)).Value
                    descrEnsino = ef.Worksheets("FUNCIONARIO").Cells(Col_descricao_ensino & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarEnsino(id, idEnsino, descrEnsino)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' The education code goes through NumeroSql, so a code such as 7 is written unquoted and a
    ''' blank code becomes NULL. The description is stored as read.
    ''' </summary>
    Private Sub salvarEnsino(ByVal codFuncionario As String, ByVal codEnsino As String, ByVal descricaoEnsino As String)
        Dim sql As String = ""

        sql = "update colaborador set "
        sql = sql & "id_grau_instrucao=" & NumeroSql(codEnsino) & ","
        sql = sql & "descricao_grau_instrucao='" & TextoSql(descricaoEnsino) & "' "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuSalario_Click(sender As Object, e As EventArgs) Handles menuSalario.Click
        exportarColaboradorSalario()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, reading only the id from column A and the salary from
    ''' column B.
    ''' </summary>
    Private Sub exportarColaboradorSalario()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_Salario As String = "B"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim salario As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    salario = ef.Worksheets("FUNCIONARIO").Cells(Col_Salario & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarSalario(id, salario)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    Private Sub salvarSalario(ByVal codFuncionario As String, ByVal salario As String)
        Dim sql As String = ""

        sql = "update colaborador set "
        ' The comma is swapped for a point first because NumeroSql parses with the invariant
        ' culture. "2500,75" becomes "2500.75" and is written unquoted. "2.500,75" becomes
        ' "2.500.75", which fails to parse and is written as the quoted text '2.500.75'.
        sql = sql & "salario_base=" & NumeroSql(Replace(salario, ",", ".")) & " "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador, for columns A to G: id, street-type abbreviation, street,
    ''' district, municipality code, state and state code. It is reached through menuEndereco_Click
    ''' below.
    ''' </summary>
    Private Sub exportarColaboradorEndereco()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_tipoLogradouro As String = "B"
                Dim Col_Endereco As String = "C"
                Dim Col_bairro As String = "D"
                Dim Col_municipio As String = "E"
                Dim Col_estado As String = "F"
                Dim Col_cod_estado As String = "G"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim tipoLogradouro As String
                Dim endereco As String
                Dim bairro As String
                Dim municipio As String
                Dim estado As String
                Dim codigoEstado As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    tipoLogradouro = ef.Worksheets("FUNCIONARIO").Cells(Col_tipoLogradouro & CStr(i)).Value
                    endereco = ef.Worksheets("FUNCIONARIO").Cells(Col_Endereco & CStr(i)).Value
                    bairro = ef.Worksheets("FUNCIONARIO").Cells(Col_bairro & CStr(i)).Value
                    municipio = ef.Worksheets("FUNCIONARIO").Cells(Col_municipio & CStr(i)).Value
                    estado = ef.Worksheets("FUNCIONARIO").Cells(Col_estado & CStr(i)).Value
                    codigoEstado = ef.Worksheets("FUNCIONARIO").Cells(Col_cod_estado & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarEndereco(id, tipoLogradouro, endereco, bairro, municipio, estado, codigoEstado)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Updates the address columns of one colaborador. Two lookups run first. The street-type
    ''' abbreviation becomes codTipoLogradouro, and the municipality code yields the municipality
    ''' name and state id. The id_estado written comes from that municipality lookup.
    ''' </summary>
    Private Sub salvarEndereco(ByVal codFuncionario As String, ByVal tipoLogradouro As String, ByVal endereco As String, ByVal bairro As String, ByVal municipio As String, ByVal estado As String, ByVal codigoEstado As String)
        Dim sql As String = ""
        Dim id_colTipoLogradouro As Integer
        Dim NomeMunicipio As String = ""
        Dim codigoEstado2 As Integer
        Dim descrEstado As String = ""

        buscarCodigoTipoLogradouro(id_colTipoLogradouro, tipoLogradouro)
        ' CInt throws on a municipality cell that is not a whole number, and the caller's Catch
        ' stops the import there. A code with no match in bsmunicipio leaves the name empty and
        ' the state id 0.
        buscarNomeMunicipio(NomeMunicipio, CInt(municipio), codigoEstado2)

        sql = "update colaborador set "
        ' codTipoLogradouro is written quoted, and its value is 0 when the abbreviation is not
        ' found in tipologradouro.
        sql = sql & "codTipoLogradouro='" & CStr(id_colTipoLogradouro) & "',"
        sql = sql & "logradouro='" & TextoSql(endereco) & "',"
        sql = sql & "bairro='" & TextoSql(bairro) & "',"
        ' The state id is the codIBGE_Estado of the matched municipality, or 0 when there is no
        ' match.
        sql = sql & "id_estado=" & CStr(codigoEstado2) & ","
        sql = sql & "descricao_estado='" & descrEstado & "',"
        ' id_municipio takes the sheet's code through NumeroSql, so it is written even when the
        ' lookup above found nothing.
        sql = sql & "id_municipio=" & NumeroSql(municipio) & ","
        sql = sql & "descricao_municipio='" & TextoSql(NomeMunicipio) & "',"
        ' Nationality is set to the same fixed id and description for every row, as the dependant
        ' and contractor imports also do.
        sql = sql & "id_nacionalidade= 105 ,"
        sql = sql & "descricao_nacionalidade='Brasil'"
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuEndereco_Click(sender As Object, e As EventArgs) Handles menuEndereco.Click
        exportarColaboradorEndereco()
    End Sub

    ''' <summary>
    ''' Returns, through its ByRef argument, the id of the tipologradouro row whose sigla equals the
    ''' given text, or 0 when none matches. The output is reset to 0 before the check, so a caller's
    ''' earlier value never survives. With several matches, the first row of the recordset is used.
    ''' </summary>
    Private Sub buscarCodigoTipoLogradouro(ByRef id_colTipoLogradouro As Integer, ByVal tipoLogradouro As String)
        Dim AdoSortido As New ADODB.Recordset
        Dim sql As String = ""
        ' The abbreviation is escaped with TextoSql and compared as it appears in the sheet,
        ' without trimming.
        sql = "Select * from tipologradouro where sigla = '" & TextoSql(tipoLogradouro) & "'"
        Consultar(sql, AdoSortido, True, True)
        id_colTipoLogradouro = 0
        If AdoSortido.RecordCount > 0 Then
            id_colTipoLogradouro = AdoSortido.Fields("id").Value
        End If
        AdoSortido.Close()
    End Sub
    ''' <summary>
    ''' Fills both ByRef outputs from the bsmunicipio row with the given codIBGE. Both outputs are
    ''' reset first, so no match gives an empty name and state 0, and with several matches the first
    ''' row wins.
    ''' </summary>
    Private Sub buscarNomeMunicipio(ByRef nomeMunicipio As String, ByVal municipio As Integer, ByRef codigoEstado As Integer)
        Dim AdoSortido As New ADODB.Recordset
        Dim sql As String = ""
        ' The code is an Integer, so the query text it adds holds only digits and possibly a minus
        ' sign.
        sql = "Select * from bsmunicipio where codIBGE = " & CStr(municipio)
        Consultar(sql, AdoSortido, True, True)
        nomeMunicipio = ""
        codigoEstado = 0
        If AdoSortido.RecordCount > 0 Then
            nomeMunicipio = AdoSortido.Fields("nome").Value
            codigoEstado = AdoSortido.Fields("codIBGE_Estado").Value
        End If
        AdoSortido.Close()
    End Sub


    Private Sub menuHbilitacao_Click(sender As Object, e As EventArgs) Handles menuHbilitacao.Click
        exportarColaboradorHabilitacao()
    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador, for columns A to E: id, licence number, category, issue
    ''' date and renewal date.
    ''' </summary>
    Private Sub exportarColaboradorHabilitacao()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_numero As String = "B"
                Dim Col_categoria As String = "C"
                Dim Col_expedicao As String = "D"
                Dim Col_renovacao As String = "E"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim numero As String
                Dim categoria As String
                Dim expedicao As String
                Dim renovacao As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    numero = ef.Worksheets("FUNCIONARIO").Cells(Col_numero & CStr(i)).Value
                    categoria = ef.Worksheets("FUNCIONARIO").Cells(Col_categoria & CStr(i)).Value
                    expedicao = ef.Worksheets("FUNCIONARIO").Cells(Col_expedicao & CStr(i)).Value
                    renovacao = ef.Worksheets("FUNCIONARIO").Cells(Col_renovacao & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarHabilitacao(id, numero, categoria, expedicao, renovacao)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Updates the licence columns of one colaborador. The issue and renewal dates are rewritten as
    ''' yyyy-MM-dd in the same way salvarColaborador does. Either date that CDate cannot read throws
    ''' and stops the import.
    ''' </summary>
    Private Sub salvarHabilitacao(ByVal codFuncionario As String, ByVal numero As String, ByVal categoria As String, ByVal expedicao As String, ByVal renovacao As String)
        Dim sql As String = ""
        Dim exp As String
        Dim ren As String
        Dim ano As String = CStr(Year(CDate(expedicao)))
        Dim mes As String = CStr(Month(CDate(expedicao)))
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        Dim dia As String = CStr(Day(CDate(expedicao)))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If
        exp = ano & "-" & mes & "-" & dia

        ' ano, mes and dia are reused, so the renewal block must run after exp has been built from
        ' the issue date.
        ano = CStr(Year(CDate(renovacao)))
        mes = CStr(Month(CDate(renovacao)))
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        dia = CStr(Day(CDate(renovacao)))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        ren = ano & "-" & mes & "-" & dia


        sql = "update colaborador set "
        sql = sql & "cnh='" & TextoSql(numero) & "',"
        sql = sql & "dataEmissao='" & exp & "',"
        sql = sql & "dataVencimento='" & ren & "',"
        sql = sql & "categoria='" & TextoSql(categoria) & "' "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuCBO_Click(sender As Object, e As EventArgs) Handles menuCBO.Click
        exportarCargos()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for columns A to C: id, CBO code and CBO description.
    ''' </summary>
    Private Sub exportarCargos()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_codigoCargo As String = "B"
                Dim Col_descricaoCargo As String = "C"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim codigoCargo As String
                Dim descricao As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    codigoCargo = ef.Worksheets("FUNCIONARIO").Cells(Col_codigoCargo & CStr(i)).Value
                    descricao = ef.Worksheets("FUNCIONARIO").Cells(Col_descricaoCargo & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarCargo(id, codigoCargo, descricao)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Sets id_cbo and descricao_cbo on one colaborador. A blank code is written as NULL by
    ''' NumeroSql.
    ''' </summary>
    Private Sub salvarCargo(ByVal codFuncionario As String, ByVal codigo As String, ByVal descricao As String)
        Dim sql As String = ""

        sql = "update colaborador set "
        sql = sql & "id_cbo=" & NumeroSql(codigo) & ","
        sql = sql & "descricao_cbo='" & TextoSql(descricao) & "' "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuDependente_Click(sender As Object, e As EventArgs) Handles menuDependente.Click
        exportarColaboradorDependentes()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for dependants in columns A to H: employee id, name, CPF,
    ''' relationship text, birth date, income-tax flag, family-allowance flag and relationship code.
    ''' Column A is the employee's id, so several rows can carry the same id, one for each
    ''' dependant.
    ''' </summary>
    Private Sub exportarColaboradorDependentes()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_nome As String = "B"
                Dim Col_cpf As String = "C"
                Dim Col_parentesco As String = "D"
                Dim Col_nascimento As String = "E"
                Dim Col_IRPF As String = "F"
                Dim Col_familia As String = "G"
                Dim Col_codParentesco As String = "H"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim nome As String
                Dim CPF As String
                Dim dataNascimento As String
                Dim codParentesco As String
                Dim parentesco As String
                Dim IRPF As String
                Dim salarioFamilia As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome = ef.Worksheets("FUNCIONARIO").Cells(Col_nome & CStr(i)).Value
                    dataNascimento = ef.Worksheets("FUNCIONARIO").Cells(Col_nascimento & CStr(i)).Value
                    codParentesco = ef.Worksheets("FUNCIONARIO").Cells(Col_codParentesco & CStr(i)).Value
                    CPF = ef.Worksheets("FUNCIONARIO").Cells(Col_cpf & CStr(i)).Value
                    parentesco = ef.Worksheets("FUNCIONARIO").Cells(Col_parentesco & CStr(i)).Value
                    IRPF = ef.Worksheets("FUNCIONARIO").Cells(Col_IRPF & CStr(i)).Value
                    salarioFamilia = ef.Worksheets("FUNCIONARIO").Cells(Col_familia & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    ' As in exportarColaborador, only the name is trimmed, and an empty name cell
                    ' stops the import through the Catch.
                    salvarDependente(id, nome.Trim, dataNascimento, codParentesco, CPF, parentesco, IRPF, salarioFamilia)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one colaborador_filho row linked to the employee through id_colaborador. The birth
    ''' date is rebuilt as yyyy-MM-dd, and the two Sim flags become S or N.
    ''' </summary>
    Private Sub salvarDependente(ByVal codFuncionario As String, ByVal nome As String, ByVal dataNascimento As String, ByVal codParentesco As String, ByVal CPF As String, ByVal parentesco As String, ByVal irpf As String, ByVal salarioFamilia As String)
        Dim sql As String = ""
        Dim data_nascimento As String
        Dim ano As String = CStr(Year(CDate(dataNascimento)))
        Dim mes As String = CStr(Month(CDate(dataNascimento)))
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        Dim dia As String = CStr(Day(CDate(dataNascimento)))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If
        Dim dependenteIR As String = ""
        Dim SF As String = ""
        data_nascimento = ano & "-" & mes & "-" & dia

        ' Only text equal to Sim gives S. Any other value gives N, including a blank cell or
        ' Nothing.
        If irpf = "Sim" Then
            dependenteIR = "S"
        Else
            dependenteIR = "N"
        End If

        If salarioFamilia = "Sim" Then
            SF = "S"
        Else
            SF = "N"
        End If

        ' Nothing here checks for an existing dependant before the insert. Running the same sheet
        ' again issues every insert again.
        sql = "insert into colaborador_filho set "
        sql = sql & "id_colaborador=" & NumeroSql(codFuncionario) & ","
        sql = sql & "data_nascimento='" & data_nascimento & "',"
        sql = sql & "nome='" & TextoSql(nome) & "',"
        sql = sql & "cpf='" & TextoSql(CPF) & "',"
        ' tpDep takes the relationship code from column H, and tpDep_descricao takes the text from
        ' column D.
        sql = sql & "tpDep='" & TextoSql(codParentesco) & "',"
        sql = sql & "depIrrf='" & dependenteIR & "',"
        sql = sql & "depSf='" & SF & "',"
        sql = sql & "tpDep_descricao='" & TextoSql(parentesco) & "',"
        sql = sql & "id_nacionalidade= 105 ,"
        sql = sql & "descricao_nacionalidade='Brasil'"
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuSetor_Click(sender As Object, e As EventArgs) Handles menuSetor.Click
        exportarSetor()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador. Column B holds the sector description and column C the
    ''' department description. Both are trimmed, so an empty cell in either one stops the import in
    ''' the Catch.
    ''' </summary>
    Private Sub exportarSetor()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_nome As String = "B"
                Dim Col_codParentesco As String = "C"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim setor As String
                Dim departamento As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    setor = ef.Worksheets("FUNCIONARIO").Cells(Col_nome & CStr(i)).Value
                    departamento = ef.Worksheets("FUNCIONARIO").Cells(Col_codParentesco & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarColaboradorSetor(id, setor.Trim, departamento.Trim)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Both ids come from the setor row whose description matches the sector text. The department
    ''' description written is the sheet's own and is not looked up. With no matching sector, both
    ''' ids are written as 0.
    ''' </summary>
    Private Sub salvarColaboradorSetor(ByVal codFuncionario As String, ByVal setor As String, ByVal departamento As String)
        Dim sql As String = ""
        Dim depart As Integer
        Dim set_r As Integer
        ' The sector text was trimmed by the caller, so spaces around it in the sheet do not block
        ' a match.
        buscarCodigoSetorDepartamento(set_r, depart, setor)
        sql = "update colaborador set "
        sql = sql & "id_departamento=" & CStr(depart) & ","
        sql = sql & "descricao_departamento='" & TextoSql(departamento) & "', "
        sql = sql & "id_setor=" & CStr(set_r) & ","
        sql = sql & "descricao_setor='" & TextoSql(setor) & "'  "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns the sector and department ids of the first setor row whose descricao equals the
    ''' text. Both outputs are reset to 0 first, so no match gives 0 and 0.
    ''' </summary>
    Private Sub buscarCodigoSetorDepartamento(ByRef codigoSetor As Integer, ByRef codigoDepartamento As Integer, ByVal setor As String)
        Dim AdoSortido As New ADODB.Recordset
        Dim sql As String = ""
        sql = "Select * from setor where descricao = '" & TextoSql(setor) & "'"
        Consultar(sql, AdoSortido, True, True)
        codigoSetor = 0
        codigoDepartamento = 0
        If AdoSortido.RecordCount > 0 Then
            codigoSetor = AdoSortido.Fields("id_setor").Value
            codigoDepartamento = AdoSortido.Fields("id_departamento").Value
        End If
        AdoSortido.Close()
    End Sub

    Private Sub menuHorario_Click(sender As Object, e As EventArgs) Handles menuHorario.Click
        exportarHorario()
    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador. It reads the id from column A and the schedule code from
    ''' column B into codParentesco, which is passed on as the schedule code.
    ''' </summary>
    Private Sub exportarHorario()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_codParentesco As String = "B"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim codParentesco As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    codParentesco = ef.Worksheets("FUNCIONARIO").Cells(Col_codParentesco & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarColaboradorHorario(id, codParentesco)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Sets id_horario on one colaborador. A blank code is written as NULL, and a non-numeric one
    ''' is written quoted.
    ''' </summary>
    Private Sub salvarColaboradorHorario(ByVal codFuncionario As String, ByVal codigoHorario As String)
        Dim sql As String = ""

        sql = "update colaborador set "
        sql = sql & "id_horario=" & NumeroSql(codigoHorario) & " "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' This menu item runs the import of parents' names, sex, race, disability and working hours.
    ''' </summary>
    Private Sub menuColaboradorContinuacao_Click(sender As Object, e As EventArgs) Handles menuColaboradorContinuacao.Click
        exportarColaboradorFiliacao()
    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador, for columns A to H: id, father's name, mother's name, sex,
    ''' race description, disability text, hours per month and days per month. The id is held in
    ''' codigo and gets the same blank test.
    ''' </summary>
    Private Sub exportarColaboradorFiliacao()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_nome_pai As String = "B"
                Dim Col_nome_mae As String = "C"
                Dim Col_sexo As String = "D"
                Dim Col_raca As String = "E"
                Dim Col_deficiente As String = "F"
                Dim Col_horas As String = "G"
                Dim Col_dia As String = "H"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim nome_pai As String
                Dim nome_mae As String
                Dim sexo As String
                Dim raca As String
                Dim deficiente As String
                Dim horas_mes As String
                Dim dia_mes As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim codigo As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome_pai = ef.Worksheets("FUNCIONARIO").Cells(Col_nome_pai & CStr(i)).Value
                    nome_mae = ef.Worksheets("FUNCIONARIO").Cells(Col_nome_mae & CStr(i)).Value
                    sexo = ef.Worksheets("FUNCIONARIO").Cells(Col_sexo & CStr(i)).Value
                    raca = ef.Worksheets("FUNCIONARIO").Cells(Col_raca & CStr(i)).Value
                    deficiente = ef.Worksheets("FUNCIONARIO").Cells(Col_deficiente & CStr(i)).Value
                    horas_mes = ef.Worksheets("FUNCIONARIO").Cells(Col_horas & CStr(i)).Value
                    dia_mes = ef.Worksheets("FUNCIONARIO").Cells(Col_dia & CStr(i)).Value
                    If codigo = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If
                    salvarColaboradorFiliacao(codigo, nome_pai, nome_mae, sexo, raca, deficiente, horas_mes, dia_mes)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Updates parents, sex, race, disability and working hours of one colaborador. Race is looked
    ''' up by description in raca, and sex and disability are mapped from the sheet's words.
    ''' </summary>
    Private Sub salvarColaboradorFiliacao(ByVal codFuncionario As String, ByVal pai As String, ByVal mae As String, ByVal sexo As String, ByVal cor As String, ByVal deficiente As String, ByVal hora As String, ByVal dia As String)
        Dim sql As String = ""
        Dim idCor As Integer
        ' A race description with no match in raca gives idCor 0, and the sheet's text is still
        ' written to descricao_raca.
        buscarCodigoCor(idCor, cor)
        Dim sexo_ As String
        ' Only Masculino gives M. Every other value gives F, including a blank cell.
        If sexo = "Masculino" Then
            sexo_ = "M"
        Else
            sexo_ = "F"
        End If
        sql = "update colaborador set "
        sql = sql & "nome_pai='" & TextoSql(pai) & "',"
        sql = sql & "nome_mae='" & TextoSql(mae) & "', "
        sql = sql & "sexo='" & sexo_ & "',"
        sql = sql & "id_raca=" & CStr(idCor) & ","
        sql = sql & "descricao_raca='" & TextoSql(cor) & "',"
        ' Only Não writes id_deficiencia 0 and 'Nenhuma'. For any other value, the two columns are
        ' left out of the SET list and keep what the row already held. Both added lines end with a
        ' comma because horas_mes always follows them.
        If deficiente = "Não" Then
            sql = sql & "id_deficiencia=0,"
            sql = sql & "descricao_deficiencia='Nenhuma',"
        End If
        ' Hours and days go through NumeroSql, so a blank cell sets the column to NULL, and a
        ' comma decimal such as 7,5 is written quoted because no swap is done here.
        sql = sql & "horas_mes=" & NumeroSql(hora) & ","
        sql = sql & "dia_mes=" & NumeroSql(dia) & " "
        sql = sql & " where id=" & NumeroSql(codFuncionario)
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns the id of the first raca row whose descricao equals the text, or 0 when none does.
    ''' The output is reset before the check.
    ''' </summary>
    Private Sub buscarCodigoCor(ByRef codigoCor As Integer, ByVal cor As String)
        Dim AdoSortido As New ADODB.Recordset
        Dim sql As String = ""
        sql = "Select * from raca where descricao = '" & TextoSql(cor) & "'"
        Consultar(sql, AdoSortido, True, True)
        codigoCor = 0
        If AdoSortido.RecordCount > 0 Then
            codigoCor = AdoSortido.Fields("id").Value
        End If
        AdoSortido.Close()
    End Sub

    Private Sub menuTerceiros_Click(sender As Object, e As EventArgs) Handles menuTerceiros.Click
        exportarterceiros()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for contractors. Columns A to R hold id, name, CPF, birth
    ''' date, RG, issuing body, race id, disability id, education id, CBO code, CTPS number, series,
    ''' salary, admission date, sex, active flag, PIS and CBO description. salvarTerceiros inserts
    ''' each row as an autonomo row.
    ''' </summary>
    Private Sub exportarterceiros()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_nome As String = "B"
                Dim Col_cpf As String = "C"
                Dim Col_nascimento As String = "D"
                Dim Col_rg As String = "E"
                Dim Col_orgao As String = "F"
                Dim Col_raca As String = "G"
                Dim Col_deficiencia As String = "H"
                Dim Col_instrucao As String = "I"
                Dim Col_cargo As String = "J"
                Dim Col_ctps As String = "K"
                Dim Col_serie As String = "L"
                Dim Col_salario As String = "M"
                Dim Col_admissao As String = "N"
                Dim Col_sexo As String = "O"
                Dim Col_ativo As String = "P"
                Dim Col_pis As String = "Q"
                Dim Col_descrCargo As String = "R"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim pis As String
                Dim cpf As String
                Dim admissao As String
                Dim rg As String
                Dim ctps As String
                Dim serie As String
                Dim salario As String
                Dim deficiencia As String
                Dim nascimento As String
                Dim instrucao As String
                Dim cargo As String
                Dim nome As String
                Dim raca As String
                Dim sexo As String
                Dim ativo As String
                Dim orgao As String
                Dim descrCargo As String
                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    Dim id As String = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    nome = ef.Worksheets("FUNCIONARIO").Cells(Col_nome & CStr(i)).Value
                    cpf = ef.Worksheets("FUNCIONARIO").Cells(Col_cpf & CStr(i)).Value
                    nascimento = ef.Worksheets("FUNCIONARIO").Cells(Col_nascimento & CStr(i)).Value
                    rg = ef.Worksheets("FUNCIONARIO").Cells(Col_rg & CStr(i)).Value
                    orgao = ef.Worksheets("FUNCIONARIO").Cells(Col_orgao & CStr(i)).Value
                    raca = ef.Worksheets("FUNCIONARIO").Cells(Col_raca & CStr(i)).Value
                    deficiencia = ef.Worksheets("FUNCIONARIO").Cells(Col_deficiencia & CStr(i)).Value
                    instrucao = ef.Worksheets("FUNCIONARIO").Cells(Col_instrucao & CStr(i)).Value
                    cargo = ef.Worksheets("FUNCIONARIO").Cells(Col_cargo & CStr(i)).Value
                    ctps = ef.Worksheets("FUNCIONARIO").Cells(Col_ctps & CStr(i)).Value
                    serie = ef.Worksheets("FUNCIONARIO").Cells(Col_serie & CStr(i)).Value
                    salario = ef.Worksheets("FUNCIONARIO").Cells(Col_salario & CStr(i)).Value
                    admissao = ef.Worksheets("FUNCIONARIO").Cells(Col_admissao & CStr(i)).Value
                    sexo = ef.Worksheets("FUNCIONARIO").Cells(Col_sexo & CStr(i)).Value
                    ativo = ef.Worksheets("FUNCIONARIO").Cells(Col_ativo & CStr(i)).Value
                    pis = ef.Worksheets("FUNCIONARIO").Cells(Col_pis & CStr(i)).Value
                    descrCargo = ef.Worksheets("FUNCIONARIO").Cells(Col_descrCargo & CStr(i)).Value
                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If

                    ' Only the name is trimmed, so an empty name cell stops the import here as in
                    ' the other imports. The other 17 values go on untrimmed.
                    salvarTerceiros(id, nome.Trim, cpf, nascimento, rg, orgao, raca, deficiencia, instrucao, cargo, ctps, serie, salario, admissao, sexo, ativo, pis, descrCargo)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the employee import, a date cell that cannot be read is not an error: a readable
    ''' date is written as yyyy-MM-dd and any other text is written as read. Race, deficiency
    ''' and education are written as ids from the sheet, not looked up by description, and sexo is
    ''' stored as given.
    ''' </summary>
    Private Sub salvarTerceiros(ByVal codTerceiro As String, ByVal nome As String, ByVal cpf As String, ByVal dataNascimento As String, ByVal rg As String, ByVal orgao As String, ByVal cor As String, ByVal deficiencia As String, ByVal ensino As String, ByVal funcao As String, ByVal carteira As String, ByVal serie As String, ByVal salario As String, ByVal dataAdmissao As String, ByVal sexo As String, ByVal ativo As String, ByVal pis As String, ByVal descr_funcao As String)
        Dim sql As String = ""
        sql = "insert into autonomo set "
        sql = sql & "id=" & NumeroSql(codTerceiro) & ","
        ' DataSql's output also goes through TextoSql, because unreadable date text comes back as
        ' read and may contain a quote or a backslash.
        sql = sql & "data_nascimento='" & TextoSql(DataSql(dataNascimento)) & "',"
        sql = sql & "data_admissao='" & TextoSql(DataSql(dataAdmissao)) & "',"
        sql = sql & "nome='" & TextoSql(nome) & "',"

        sql = sql & "rg='" & TextoSql(rg) & "',"

        sql = sql & "cpf='" & TextoSql(cpf) & "',"
        sql = sql & "sexo='" & TextoSql(sexo) & "',"
        ' These three ids come straight from the sheet through NumeroSql. A cell such as 3 is
        ' written unquoted, while a word is written as a quoted string.
        sql = sql & "id_raca=" & NumeroSql(cor) & ","
        sql = sql & "id_deficiencia=" & NumeroSql(deficiencia) & ","
        sql = sql & "id_grau_instrucao=" & NumeroSql(ensino) & ","
        sql = sql & "id_nacionalidade= 105 ,"
        sql = sql & "descricao_nacionalidade='Brasil',"
        sql = sql & "carteira_trabalho='" & TextoSql(carteira) & "',"
        sql = sql & "serie='" & TextoSql(serie) & "',"
        sql = sql & "pis_pasep='" & TextoSql(pis) & "',"
        sql = sql & "id_cbo=" & NumeroSql(funcao) & ","
        sql = sql & "descricao_cbo='" & TextoSql(descr_funcao) & "',"
        sql = sql & "orgao='" & TextoSql(orgao) & "',"
        ' Same comma-to-point swap as salvarSalario, so "1800,50" is written as 1800.50.
        sql = sql & "salario_base=" & NumeroSql(Replace(salario, ",", ".")) & ","
        ' horas_mes and dia_mes are fixed for every contractor instead of being read from the
        ' sheet.
        sql = sql & "horas_mes=220, "
        sql = sql & "dia_mes=30, "
        ' ativo is the last SET item and has no trailing comma. Through NumeroSql, 1 or True is
        ' written unquoted, while a word such as Sim is written quoted.
        sql = sql & "ativo=" & NumeroSql(ativo) & " "
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub menuEventos_Click(sender As Object, e As EventArgs) Handles menuEventos.Click
        exportarEventos()
    End Sub
    ''' <summary>
    ''' Same flow as exportarColaborador, for events in columns A to L: employee id, event code,
    ''' quantity, fixed flag, year-month, value, calculation type, type, description, base, working
    ''' days, and Sundays and holidays. Each row becomes a new colaborador_evento row.
    ''' </summary>
    Private Sub exportarEventos()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_evento As String = "B"
                Dim Col_quantidade As String = "C"
                Dim Col_fixo As String = "D"
                Dim Col_ano_mes As String = "E"
                Dim Col_valor As String = "F"
                Dim Col_calculo As String = "G"
                Dim Col_tipo As String = "H"
                Dim Col_descricao As String = "I"
                Dim Col_base As String = "J"
                Dim Col_uteis As String = "K"
                Dim Col_domingos As String = "L"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim id As String
                Dim evento As String
                Dim quantidade As String
                Dim fixo As String
                Dim ano_mes As String
                Dim valor As String
                Dim tipo_calculo As String
                Dim tipo As String
                Dim descricao As String
                Dim base As String
                Dim uteis As String
                Dim domingos As String

                For i = 2 To ef.Worksheets("FUNCIONARIO").Rows.Count
                    id = ef.Worksheets("FUNCIONARIO").Cells(Col_id & CStr(i)).Value
                    evento = ef.Worksheets("FUNCIONARIO").Cells(Col_evento & CStr(i)).Value
                    quantidade = ef.Worksheets("FUNCIONARIO").Cells(Col_quantidade & CStr(i)).Value
                    fixo = ef.Worksheets("FUNCIONARIO").Cells(Col_fixo & CStr(i)).Value
                    ano_mes = ef.Worksheets("FUNCIONARIO").Cells(Col_ano_mes & CStr(i)).Value
                    valor = ef.Worksheets("FUNCIONARIO").Cells(Col_valor & CStr(i)).Value
                    tipo_calculo = ef.Worksheets("FUNCIONARIO").Cells(Col_calculo & CStr(i)).Value
                    tipo = ef.Worksheets("FUNCIONARIO").Cells(Col_tipo & CStr(i)).Value
                    descricao = ef.Worksheets("FUNCIONARIO").Cells(Col_descricao & CStr(i)).Value
                    base = ef.Worksheets("FUNCIONARIO").Cells(Col_base & CStr(i)).Value
                    uteis = ef.Worksheets("FUNCIONARIO").Cells(Col_uteis & CStr(i)).Value
                    domingos = ef.Worksheets("FUNCIONARIO").Cells(Col_domingos & CStr(i)).Value


                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If

                    salvarEventos(id, evento, quantidade, fixo, ano_mes, valor, tipo_calculo, tipo, descricao, base, uteis, domingos)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one colaborador_evento row. The two day counts are written only when their cells are
    ''' not blank; otherwise those columns are left out of the statement.
    ''' </summary>
    Private Sub salvarEventos(ByVal codFuncionario As String, ByVal evento As String, ByVal quantidade As String, ByVal fixo As String, ByVal ano_mes As String, ByVal valor As String, ByVal tipoCalculo As String, ByVal tipo As String, ByVal descricao As String, ByVal base As String, ByVal uteis As String, ByVal domingos As String)
        Dim sql As String = ""
        sql = "insert into colaborador_evento set "
        sql = sql & "id_colaborador=" & NumeroSql(codFuncionario) & ","
        sql = sql & "id_evento=" & NumeroSql(evento) & ","
        sql = sql & "descricao='" & TextoSql(descricao) & "',"
        ' Quantity and value get the comma-to-point swap before NumeroSql, so "1,5" is written as
        ' 1.5.
        sql = sql & "quantidade=" & NumeroSql(Replace(quantidade, ",", ".")) & ","
        sql = sql & "valor=" & NumeroSql(Replace(valor, ",", ".")) & ","
        sql = sql & "tipo_calculo='" & TextoSql(tipoCalculo) & "',"
        sql = sql & "fixo=" & NumeroSql(fixo) & ","
        sql = sql & "ano_mes='" & TextoSql(ano_mes) & "',"
        sql = sql & "base_calculo='" & TextoSql(base) & "',"
        ' uteis <> "" is False for Nothing as well, so an empty cell leaves dias_uteis out of the
        ' statement instead of writing the NULL that NumeroSql would give.
        If uteis <> "" Then
            sql = sql & "dias_uteis=" & NumeroSql(uteis) & ","
        End If
        If domingos <> "" Then
            sql = sql & "domingos_feriados=" & NumeroSql(domingos) & ","
        End If
        ' tipo is always written and comes last with no trailing comma. That is why each optional
        ' column above ends with its own comma.
        sql = sql & "tipo='" & TextoSql(tipo) & "' "
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub btnFolha_Click(sender As Object, e As EventArgs) Handles btnFolha.Click
        exportarDadosFolha()
    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador, but it reads the FOLHA worksheet, columns A to H: payroll
    ''' id, year-month, employee id, name, CPF, RG, CBO code and CBO description. Each row becomes a
    ''' new folha row.
    ''' </summary>
    Private Sub exportarDadosFolha()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_ano_mes As String = "B"
                Dim Col_funcionario As String = "C"
                Dim Col_nome As String = "D"
                Dim Col_cpf As String = "E"
                Dim Col_rg As String = "F"
                Dim Col_cbo As String = "G"
                Dim Col_descricao_cbo As String = "H"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim id As String
                Dim ano_mes As String
                Dim funcionario As String
                Dim nome As String
                Dim cpf As String
                Dim rg As String
                Dim cbo As String
                Dim descricao_cbo As String

                ' A workbook without a FOLHA worksheet fails here with an exception, and the Catch
                ' reports it before any row is written.
                For i = 2 To ef.Worksheets("FOLHA").Rows.Count
                    id = ef.Worksheets("FOLHA").Cells(Col_id & CStr(i)).Value
                    ano_mes = ef.Worksheets("FOLHA").Cells(Col_ano_mes & CStr(i)).Value
                    funcionario = ef.Worksheets("FOLHA").Cells(Col_funcionario & CStr(i)).Value
                    nome = ef.Worksheets("FOLHA").Cells(Col_nome & CStr(i)).Value
                    cpf = ef.Worksheets("FOLHA").Cells(Col_cpf & CStr(i)).Value
                    rg = ef.Worksheets("FOLHA").Cells(Col_rg & CStr(i)).Value
                    cbo = ef.Worksheets("FOLHA").Cells(Col_cbo & CStr(i)).Value
                    descricao_cbo = ef.Worksheets("FOLHA").Cells(Col_descricao_cbo & CStr(i)).Value

                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If

                    salvarFolha(id, ano_mes, funcionario, nome, cpf, rg, cbo, descricao_cbo)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one folha row keyed by the sheet's id. ano_mes is stored here as quoted text,
    ''' whereas salvarFolhaDetalhe writes its ano_mes through NumeroSql.
    ''' </summary>
    Private Sub salvarFolha(ByVal codigo As String, ByVal ano_mes As String, ByVal funcionario As String, ByVal nome As String, ByVal cpf As String, ByVal rg As String, ByVal cbo As String, ByVal descricaoCBO As String)
        Dim sql As String = ""
        sql = "insert into folha set "
        sql = sql & "id=" & NumeroSql(codigo) & ","
        sql = sql & "ano_mes='" & TextoSql(ano_mes) & "',"
        sql = sql & "id_colaborador=" & NumeroSql(funcionario) & ","
        sql = sql & "nome='" & TextoSql(nome) & "',"
        sql = sql & "cpf='" & TextoSql(cpf) & "',"
        sql = sql & "rg='" & TextoSql(rg) & "',"
        sql = sql & "id_cbo=" & NumeroSql(cbo) & ","
        sql = sql & "descricao_cbo='" & TextoSql(descricaoCBO) & "' "
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    Private Sub btnFolhaDetalhe_Click(sender As Object, e As EventArgs) Handles btnFolhaDetalhe.Click
        exportarFolhaDetalhe()
    End Sub

    ''' <summary>
    ''' Same flow as exportarColaborador, but on the FOLHA_DET worksheet, columns A to J: line id,
    ''' year-month, payroll id, employee id, event id, description, quantity, value, type and
    ''' formatted reference month.
    ''' </summary>
    Private Sub exportarFolhaDetalhe()
        Dim telaAguarde As New frmAguarde
        Try
            Me.ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim arquivo As String = ofd.FileName
            telaAguarde.Show(Me)
            Me.Enabled = False
            If System.IO.File.Exists(arquivo) = True Then
                Dim item As New ListViewItem

                Dim ef As New GemBox.Spreadsheet.ExcelFile
                Dim linha As Integer = 0
                Dim Col_id As String = "A"
                Dim Col_ano_mes As String = "B"
                Dim Col_id_folha As String = "C"
                Dim Col_id_colaborador As String = "D"
                Dim Col_id_evento As String = "E"
                Dim Col_descricao As String = "F"
                Dim Col_qtd As String = "G"
                Dim Col_valor As String = "H"
                Dim Col_tipo As String = "I"
                Dim Col_mes_ano_formatado As String = "J"

                ef.LoadXlsx(arquivo, GemBox.Spreadsheet.XlsxOptions.None)
                Dim id As String
                Dim ano_mes As String
                Dim id_folha As String
                Dim id_colaborador As String
                Dim id_evento As String
                Dim descricao As String
                Dim qtd As String
                Dim valor As String
                Dim tipo As String
                Dim mes_ano_formatado As String

                For i = 2 To ef.Worksheets("FOLHA_DET").Rows.Count
                    id = ef.Worksheets("FOLHA_DET").Cells(Col_id & CStr(i)).Value
                    ano_mes = ef.Worksheets("FOLHA_DET").Cells(Col_ano_mes & CStr(i)).Value
                    id_folha = ef.Worksheets("FOLHA_DET").Cells(Col_id_folha & CStr(i)).Value
                    id_colaborador = ef.Worksheets("FOLHA_DET").Cells(Col_id_colaborador & CStr(i)).Value
                    id_evento = ef.Worksheets("FOLHA_DET").Cells(Col_id_evento & CStr(i)).Value
                    descricao = ef.Worksheets("FOLHA_DET").Cells(Col_descricao & CStr(i)).Value
                    qtd = ef.Worksheets("FOLHA_DET").Cells(Col_qtd & CStr(i)).Value
                    valor = ef.Worksheets("FOLHA_DET").Cells(Col_valor & CStr(i)).Value
                    tipo = ef.Worksheets("FOLHA_DET").Cells(Col_tipo & CStr(i)).Value
                    mes_ano_formatado = ef.Worksheets("FOLHA_DET").Cells(Col_mes_ano_formatado & CStr(i)).Value


                    If id = "" Then
                        Me.Enabled = True
                        telaAguarde.Close()
                        Exit Sub
                    End If

                    salvarFolhaDetalhe(id, ano_mes, id_folha, id_colaborador, id_evento, descricao, qtd, valor, tipo, mes_ano_formatado)
                Next

            End If
            Me.Enabled = True
            telaAguarde.Close()
        Catch ex As Exception
            Me.Enabled = True
            telaAguarde.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one folha_det row. id_folha and id_colaborador point to rows from the folha and
    ''' colaborador imports, and nothing here looks them up first.
    ''' </summary>
    Private Sub salvarFolhaDetalhe(ByVal codigo As String, ByVal ano_mes As String, ByVal codigoFolha As String, ByVal codigoFuncionario As String, ByVal idEvento As String, ByVal descricaoEvento As String, ByVal quantidade As String, ByVal valor As String, ByVal tipo As String, ByVal mesReferencia As String)
        Dim sql As String = ""
        sql = "insert into folha_det set "
        sql = sql & "id=" & NumeroSql(codigo) & ","
        ' ano_mes goes through NumeroSql, so a value of digits only is written unquoted, while one
        ' with a slash or letters is written quoted.
        sql = sql & "ano_mes=" & NumeroSql(ano_mes) & ","
        sql = sql & "id_folha=" & NumeroSql(codigoFolha) & ","
        sql = sql & "id_colaborador=" & NumeroSql(codigoFuncionario) & ","
        sql = sql & "id_evento=" & NumeroSql(idEvento) & ","
        sql = sql & "descricao='" & TextoSql(descricaoEvento) & "',"
        sql = sql & "quantidade=" & NumeroSql(Replace(quantidade, ",", ".")) & ","
        sql = sql & "valor=" & NumeroSql(Replace(valor, ",", ".")) & ", "
        sql = sql & "tipo='" & TextoSql(tipo) & "', "
        sql = sql & "mes_ano_formatado='" & TextoSql(mesReferencia) & "' "
        If Not Modulos.classMySQL.Executar(sql, True, True, 0) Then
            Exit Sub
        End If

    End Sub

    'Prepara um texto para uso entre aspas simples no MySQL.
    Private Function TextoSql(ByVal valor As String) As String
        ' Nothing gives an empty string, so callers can pass the value of an empty cell without a
        ' check.
        If valor Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled because MySQL reads a backslash in a quoted string as an escape
        ' by default. Single quotes are doubled so they stay inside the literal: a\b'c becomes
        ' a\\b''c.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    'Prepara um valor numérico lido da planilha para uso no MySQL.
    'Números e valores lógicos seguem como estão; outros textos vão entre aspas simples.
    Private Function NumeroSql(ByVal valor As String) As String
        Dim numero As Decimal
        ' Nothing or a blank string is written as NULL, so the caller's statement still has a
        ' value after its "=". Only salvarEventos tests for a blank cell first and leaves the column
        ' out.
        If valor Is Nothing OrElse valor.Trim() = "" Then
            Return "NULL"
        End If
        ' NumberStyles.Float with the invariant culture accepts a sign, a decimal point and an
        ' exponent, but no thousands separators or comma decimals. "12.5", " -3 " and "1e3" come
        ' back trimmed and unquoted, while "12,5" does not parse. The text returned is the trimmed
        ' input, not the parsed number.
        If Decimal.TryParse(valor, NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then
            Return valor.Trim()
        End If
        ' True and False are accepted in any letter case and returned trimmed and unquoted, and
        ' MySQL reads them as 1 and 0.
        If String.Equals(valor.Trim(), "True", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(valor.Trim(), "False", StringComparison.OrdinalIgnoreCase) Then
            Return valor.Trim()
        End If
        ' Any other text, such as "12,5" or "abc", is written as a quoted string. It is escaped by
        ' TextoSql but not trimmed, so " abc " becomes ' abc '.
        Return "'" & TextoSql(valor) & "'"
    End Function

    'Converte uma data lida da planilha para yyyy-MM-dd; outros textos seguem como estão.
    Private Function DataSql(ByVal valor As String) As String
        ' IsDate and CDate both read the text with the current culture's date order. The result is
        ' always yyyy-MM-dd, whatever format that culture uses.
        If IsDate(valor) Then
            Return Format(CDate(valor), "yyyy-MM-dd")
        End If
        ' Text that is not a date comes back unchanged, including a blank cell or Nothing.
        ' salvarTerceiros then passes it through TextoSql, which turns Nothing into an empty
        ' string.
        Return valor
    End Function

End Class
