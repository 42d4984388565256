Imports GemBox.Spreadsheet
Imports System.IO
Imports ADODB
Imports Apoio.UI
Imports Modulos

''' <summary>
''' Apart from btFechar, each button on this form runs one import routine that asks for an .xlsx
''' workbook, walks one named worksheet from its second row downward and turns each row into one
''' INSERT or UPDATE statement sent through classMySQL. All the import routines share the form's ofd
''' dialog and follow one shape: show the wait form, disable this form, read cells by column letter
''' plus row number, stop at the first row whose key cell is empty, and re-enable the form on each
''' exit path (normal end, empty key, exception).
''' </summary>
Public Class FrmImportcaoMELVODEX
    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the base employee import, which creates the colaborador rows; the continuation, CNH
    ''' and bank imports only UPDATE colaborador by id, so they change nothing for employees this
    ''' import has not inserted yet.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        exportarColaborador()
    End Sub
    ''' <summary>
    ''' Reads columns A through S of the FUNCIONARIO sheet, one variable per column in alphabetical
    ''' order, and inserts one colaborador row per sheet line through salvarColaborador until it
    ''' meets a line whose column A is empty.
    ''' </summary>
    Private Sub exportarColaborador()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ' The dialog is a form-level control reused by every import; clearing FileName keeps a
            ' previous import's choice from being offered again. If the user cancels, FileName
            ' stays "", File.Exists is False, nothing is loaded, and the wait form is still shown
            ' and then closed below.
            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            ' The wait form is shown owned by this form before the form is disabled; Me.Enabled =
            ' False blocks further button clicks until one of the three exit paths below sets it
            ' back to True.
            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0
                ' Each one-letter variable holds a column letter; a cell address is built as
                ' letter & row, so with lin = 5 the variable b gives "B5". In this routine the
                ' letters map straight to columns A..S.
                Dim a As String = "A"
                Dim b As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"
                Dim e As String = "E"
                Dim f As String = "F"
                Dim g As String = "G"
                Dim h As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"
                Dim l As String = "L"
                Dim m As String = "M"
                Dim n As String = "N"
                Dim o As String = "O"
                Dim p As String = "P"
                Dim q As String = "Q"
                Dim r As String = "R"
                Dim s As String = "S"

                ' Loading and every later cell read sit inside the Try, so an unreadable file or a
                ' bad value in any row is reported by the Catch below instead of escaping the
                ' click handler.
                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                ' Cell values are assigned to String through implicit conversion; an empty cell
                ' gives Nothing, which VB's = operator treats as equal to "", so the empty-key
                ' test below also catches blank cells.
                Dim codFuncionario, nome, dataNascimento, rg, cpf, pis, tipoLogradouro, endereco, numero, bairro, municipio, cep, campoM, campoN, email, dataAdmissao, ctpf, serie, cargo As String

                ' Row 1 is skipped and reading starts at row 2; the upper bound Rows.Count is
                ' evaluated once when the loop starts, and cell addresses are 1-based, so the loop
                ' visits rows 2 to Rows.Count inclusive.
                For lin As Integer = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    codFuncionario = workbook.Worksheets("FUNCIONARIO").Cells(a & lin).Value
                    nome = workbook.Worksheets("FUNCIONARIO").Cells(b & lin).Value
                    dataNascimento = workbook.Worksheets("FUNCIONARIO").Cells(c & lin).Value

                    rg = workbook.Worksheets("FUNCIONARIO").Cells(d & lin).Value
                    cpf = workbook.Worksheets("FUNCIONARIO").Cells(e & lin).Value
                    pis = workbook.Worksheets("FUNCIONARIO").Cells(f & lin).Value

                    tipoLogradouro = workbook.Worksheets("FUNCIONARIO").Cells(g & lin).Value
                    endereco = workbook.Worksheets("FUNCIONARIO").Cells(h & lin).Value
                    numero = workbook.Worksheets("FUNCIONARIO").Cells(i & lin).Value
                    bairro = workbook.Worksheets("FUNCIONARIO").Cells(j & lin).Value
                    municipio = workbook.Worksheets("FUNCIONARIO").Cells(k & lin).Value
                    cep = workbook.Worksheets("FUNCIONARIO").Cells(l & lin).Value
                    campoM = workbook.Worksheets("FUNCIONARIO").Cells(m & lin).Value
                    campoN = workbook.Worksheets("FUNCIONARIO").Cells(n & lin).Value
                    email = workbook.Worksheets("FUNCIONARIO").Cells(o & lin).Value

                    dataAdmissao = workbook.Worksheets("FUNCIONARIO").Cells(p & lin).Value
                    ctpf = workbook.Worksheets("FUNCIONARIO").Cells(q & lin).Value

                    serie = workbook.Worksheets("FUNCIONARIO").Cells(r & lin).Value
                    cargo = workbook.Worksheets("FUNCIONARIO").Cells(s & lin).Value

                    ' An empty employee code ends the whole import, not just this row: lines below
                    ' a blank one are never read. The form is re-enabled and the wait form closed
                    ' here because Exit Sub skips the same two lines after the loop.
                    If codFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' The name is trimmed and dots are removed from the PIS before saving, e.g.
                    ' "123.456" becomes "123456". Calling Trim on an empty name cell (Nothing)
                    ' throws, which the Catch reports and which ends the import at this row.
                    salvarColaborador(codFuncionario, nome.Trim, dataNascimento, rg, cpf, pis.Replace(".", ""), tipoLogradouro, endereco, numero, bairro, municipio, cep, email, dataAdmissao, ctpf, serie, cargo)

                Next
            End If

            ' Reached after the last counted row, or at once when no existing file was chosen.
            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            ' Any exception stops the loop at the current row; statements already sent for earlier
            ' rows are not undone here, and the message shows only the exception text, without the
            ' row number, so a rerun from the start inserts the earlier rows again.
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try

    End Sub
    ''' <summary>
    ''' Resolves four reference lookups, converts both dates to yyyy-MM-dd, and builds one INSERT
    ''' ... SET statement for colaborador whose id is the sheet's employee code. Name, street,
    ''' number, district, email and job text have apostrophes doubled so the quoted literal stays
    ''' intact (D'Avila becomes D''Avila); rg, cep, ctpf, serie and cpf are placed inside quotes as
    ''' given.
    ''' </summary>
    Private Sub salvarColaborador(ByVal codFuncionario As String, ByVal nome As String, ByVal dataNascimento As String, ByVal rg As String, ByVal cpf As String, ByVal pis As String, ByVal tipoLogradouro As String, ByVal endereco As String, ByVal numero As String, ByVal bairro As String, ByVal municipio As String, ByVal cep As String, ByVal email As String, ByVal dataAdmissao As String, ByVal ctpf As String, ByVal serie As String, ByVal cargo As String)
        Dim sql As String

        ' Strips the CPF mask, e.g. "111.222.333-44" becomes "11122233344".
        Dim cpfSalvar As String = cpf.Replace(".", "").Replace("-", "")
        Dim codTipoLogradouro As Integer
        Dim mun As String = ""
        Dim codCBO As Integer
        Dim codEstado As Integer
        Dim estado As String = ""

        ' Turns the street-type abbreviation from column G into the id of the matching
        ' tipologradouro row; codTipoLogradouro stays 0 when nothing matches.
        buscarCodigoTipoLogradouro(codTipoLogradouro, tipoLogradouro)

        ' Must run before buscarSilgaEstado: codEstado starts at 0 and is set only by this call,
        ' from the municipality row. The municipio string is converted to Integer for the call, so
        ' non-numeric text in column K throws and ends the import.
        buscarNomeMunicipio(mun, municipio, codEstado)

        ' The job text from column S is matched by exact description in the cbo table; codCBO
        ' stays 0 when no description matches.
        buscarCodigoCBO(codCBO, cargo)

        ' When the municipality was not found codEstado is 0, so this queries state code 0 and
        ' estado stays "" unless a row with that code exists.
        buscarSilgaEstado(estado, codEstado)

        Dim dataN, dataA As String
        Dim ano_chegada As Integer

        ' hoje is used only for dtAlteracao, so every row in one run gets the day the row was
        ' saved.
        Dim hoje As Date = Date.Now
        ' Builds yyyy-MM-dd by hand: CDate parses the cell using the current culture,
        ' Year/Month/Day give numbers turned into strings, and single digits are padded. For 7
        ' March 1990: ano "1990", mes "3" becomes "03", dia "7" becomes "07", giving "1990-03-07".
        ' An empty or non-date cell makes CDate throw.
        Dim ano As String = Year(CDate(dataNascimento))
        Dim mes As String = Month(CDate(dataNascimento))

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        Dim dia As String = DateAndTime.Day(CDate(dataNascimento))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        dataN = ano & "-" & mes & "-" & dia
        ' The same ano, mes and dia variables are reused for the admission date, so ano holds the
        ' admission year when ano_chegada is set below; moving that assignment above this block
        ' would store the birth year instead.
        ano = Year(CDate(dataAdmissao))
        mes = Month(CDate(dataAdmissao))
        If mes.Length = 1 Then
            mes = "0" & mes
        End If
        dia = DateAndTime.Day(CDate(dataAdmissao))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        dataA = ano & "-" & mes & "-" & dia

        ' An admission date of 3 August 2015 gives dataA "2015-08-03" and ano_chegada 2015.
        ano_chegada = CInt(ano)

        ' Uses the INSERT ... SET form, a list of column=value pairs; every pair except the last
        ' ends with a comma, so any pair added must keep that pattern. The id value is
        ' concatenated without quotes.
        sql = "insert into colaborador set "
        sql = sql & "id=" & codFuncionario & ","
        sql = sql & "data_nascimento='" & dataN & "',"
        sql = sql & "dtAlteracao='" & Format(hoje, "yyyy-MM-dd") & "',"
        sql = sql & "data_admissao='" & dataA & "',"
        sql = sql & "ano_chegada='" & ano_chegada & "',"
        sql = sql & "nome='" & Replace(nome, "'", "''") & "',"
        sql = sql & "rg='" & rg & "',"
        sql = sql & "cpf='" & cpfSalvar & "',"
        sql = sql & "pis_pasep='" & pis & "',"
        sql = sql & "codTipoLogradouro='" & codTipoLogradouro & "',"
        sql = sql & "logradouro='" & Replace(endereco, "'", "''") & "',"
        sql = sql & "numero='" & Replace(numero, "'", "''") & "',"
        sql = sql & "bairro='" & Replace(bairro, "'", "''") & "',"
        ' State and municipality ids go in unquoted; id_municipio is the raw column K code that
        ' was used for the lookup, while descricao_municipio is the name that lookup returned, or
        ' "" when it found nothing.
        sql = sql & "id_estado=" & codEstado & ","
        sql = sql & "descricao_estado='" & estado & "',"
        sql = sql & "id_municipio=" & municipio & ","
        sql = sql & "descricao_municipio='" & mun & "',"
        sql = sql & "cep='" & cep & "',"
        sql = sql & "email='" & Replace(email, "'", "''") & "',"
        sql = sql & "carteira_trabalho='" & ctpf & "',"
        sql = sql & "serie='" & serie & "',"
        sql = sql & "id_cbo=" & codCBO & ","
        sql = sql & "descricao_cbo='" & Replace(cargo, "'", "''") & "',"
        ' Nationality is not read from the sheet: every employee this routine inserts gets id 105
        ' and description 'Brasil'.
        sql = sql & "id_nacionalidade= 105 ,"
        sql = sql & "descricao_nacionalidade='Brasil'"

        ' A False result only leaves the method, which ends here anyway; the caller moves on to
        ' the next row either way.
        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Resets the output to 0 before looking at the recordset so a miss yields 0 rather than the
    ''' caller's previous value; when several rows share the abbreviation, the id comes from the
    ''' first row of the recordset.
    ''' </summary>
    Private Sub buscarCodigoTipoLogradouro(ByRef id_colTipoLogradouro As Integer, ByVal tipoLogradouro As String)
        Dim rs As New Recordset
        Dim sql As String

        ' The abbreviation is placed between quotes as read, without doubling apostrophes.
        sql = "Select * from tipologradouro where sigla = '" & tipoLogradouro & "'"

        classMySQL.Consultar(sql, rs, True, True)
        id_colTipoLogradouro = 0

        If rs.RecordCount > 0 Then
            id_colTipoLogradouro = rs.Fields("id").Value
        End If

    End Sub

    ''' <summary>
    ''' Looks a municipality up by its IBGE code and returns both its name and its state code from
    ''' the same row; both outputs are reset first, so a miss leaves "" and 0.
    ''' </summary>
    Private Sub buscarNomeMunicipio(ByRef nomeMunicipio As String, ByVal municipio As Integer, ByRef codigoEstado As Integer)
        Dim rs As New Recordset
        Dim sql As String


        ' The Integer is concatenated unquoted, e.g. 1234567 gives "... where codIBGE = 1234567".
        sql = "Select * from bsmunicipio where codIBGE = " & municipio

        classMySQL.Consultar(sql, rs, True, True)
        nomeMunicipio = ""
        codigoEstado = 0
        If rs.RecordCount > 0 Then
            nomeMunicipio = rs.Fields("nome").Value
            codigoEstado = rs.Fields("codIBGE_Estado").Value
        End If

    End Sub

    ''' <summary>
    ''' Matches the whole description exactly; apostrophes are doubled here, so a job title
    ''' containing one still forms a valid literal.
    ''' </summary>
    Private Sub buscarCodigoCBO(ByRef codCBO As Integer, ByVal cargo As String)
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * from cbo where descricao = '" & Replace(cargo, "'", "''") & "'"

        classMySQL.Consultar(sql, rs, True, True)

        codCBO = 0
        If rs.RecordCount > 0 Then


            codCBO = rs.Fields("id").Value
        End If

    End Sub

    ''' <summary>
    ''' Turns a numeric state code into the state's sigla, or "" when no estado row has that code.
    ''' </summary>
    Private Sub buscarSilgaEstado(ByRef siglaEstado As String, ByVal codEstado As Integer)
        Dim rs As New Recordset
        Dim sql As String


        sql = "Select * from estado where codigo_estado = " & codEstado

        classMySQL.Consultar(sql, rs, True, True)
        siglaEstado = ""
        If rs.RecordCount > 0 Then
            siglaEstado = rs.Fields("sigla").Value
        End If

    End Sub
    ''' <summary>
    ''' Starts the second-pass employee import, which fills salary, family, schooling, schedule and
    ''' organisational fields on colaborador rows that already exist.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        exportarColaboradorContinuacao()
    End Sub
    ''' <summary>
    ''' Reads a different, non-alphabetical column layout from the FUNCIONARIO sheet and sends one
    ''' UPDATE per row through atualizarColaborador, stopping at the first line whose column A is
    ''' empty.
    ''' </summary>
    Private Sub exportarColaboradorContinuacao()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0
                Dim a As String = "A"
                Dim b As String = "C"
                Dim c As String = "F"
                Dim d As String = "N"
                Dim e As String = "O"
                Dim f As String = "P"
                Dim g As String = "H"
                Dim h As String = "V"
                Dim i As String = "W"
                Dim j As String = "E"
                Dim k As String = "I"
                Dim l As String = "J"
                Dim m As String = "K"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codFuncionario, salario, estadoCivil, pai, mae, escolaridade, raca, entreDias, horario, centroCusto, departamento, setor, secao As String


                ' The sheet name is the same as in the first import, but the columns are read with
                ' the layout above.
                For lin As Integer = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    codFuncionario = workbook.Worksheets("FUNCIONARIO").Cells(a & lin).Value
                    salario = workbook.Worksheets("FUNCIONARIO").Cells(b & lin).Value
                    estadoCivil = workbook.Worksheets("FUNCIONARIO").Cells(d & lin).Value
                    pai = workbook.Worksheets("FUNCIONARIO").Cells(e & lin).Value
                    mae = workbook.Worksheets("FUNCIONARIO").Cells(f & lin).Value
                    escolaridade = workbook.Worksheets("FUNCIONARIO").Cells(c & lin).Value
                    raca = workbook.Worksheets("FUNCIONARIO").Cells(g & lin).Value
                    entreDias = workbook.Worksheets("FUNCIONARIO").Cells(h & lin).Value
                    horario = workbook.Worksheets("FUNCIONARIO").Cells(i & lin).Value
                    centroCusto = workbook.Worksheets("FUNCIONARIO").Cells(j & lin).Value
                    departamento = workbook.Worksheets("FUNCIONARIO").Cells(k & lin).Value
                    setor = workbook.Worksheets("FUNCIONARIO").Cells(l & lin).Value
                    secao = workbook.Worksheets("FUNCIONARIO").Cells(m & lin).Value

                    ' As in the first import, a blank code ends the whole import and restores the
                    ' form before leaving.
                    If codFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' Marital status is trimmed for the exact comparison made in
                    ' atualizarColaborador; father and mother names are trimmed and have
                    ' apostrophes doubled here because atualizarColaborador puts them in quotes
                    ' without doing so. Trim on an empty cell throws and ends the import.
                    atualizarColaborador(codFuncionario, salario, estadoCivil.Trim, pai.Trim.Replace("'", "''"), mae.Trim.Replace("'", "''"), escolaridade, raca, entreDias, horario, centroCusto, departamento, setor, secao)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Fills description columns through five lookups and writes one UPDATE on colaborador matched
    ''' by id; if no row has that id the statement changes nothing, so this import depends on the
    ''' base employee import having run first.
    ''' </summary>
    Private Sub atualizarColaborador(ByVal codFuncionario As String, ByVal salario As String, ByVal estadoCivil As String, ByVal pai As String, ByVal mae As String, ByVal escolaridade As String, ByVal raca As String, ByVal entreDias As String, ByVal horario As String, ByVal centroCusto As String, ByVal departamento As String, ByVal setor As String, ByVal secao As String)
        Dim sql As String

        Dim descEscolaridade As String = ""
        Dim descRaca As String = ""
        Dim descDepartamento As String = ""
        Dim descSecao As String = ""
        Dim descSetor As String = ""
        ' An empty salary becomes the unquoted SQL literal NULL, clearing the column; otherwise
        ' thousands dots are dropped and the decimal comma becomes a dot: "1.234,56" gives
        ' "1234,56" and then "1234.56".
        Dim salario2 As String = If(salario = "", "NULL", salario.Replace(".", "").Replace(",", "."))
        Dim estadoCivil2 As String

        ' Only the exact text "Casado(a)" maps to "Casado"; anything else, including "Casado",
        ' "casado(a)" or a blank cell, is stored as "Solteiro", so only those two values are
        ' written.
        If estadoCivil = "Casado(a)" Then
            estadoCivil2 = "Casado"
        Else
            estadoCivil2 = "Solteiro"
        End If

        ' Each lookup converts its code string to Integer on the call, so an empty or non-numeric
        ' schooling, race, department, section or sector cell throws and ends the import. The
        ' lookups read only their own arguments, so their order among themselves does not matter.
        buscarDescricaoEscolaridade(descEscolaridade, escolaridade)
        buscarDescricaoRaca(descRaca, raca)
        buscarDescricaoDepartamento(descDepartamento, departamento)
        buscarDescricaoSecao(descSecao, secao)
        ' A sector description is found by the pair of sector and department ids, so the same
        ' sector id under another department gives a different description or "".
        buscarDescricaoSetor(descSetor, setor, departamento)

        sql = "update colaborador set "
        sql = sql & "salario_base=" & salario2 & ","
        sql = sql & "nome_pai='" & pai & "', "
        sql = sql & "nome_mae='" & mae & "', "
        ' Ids are concatenated unquoted; schooling, race, department, section and sector have
        ' already passed the Integer conversion above, while schedule, hours between days and cost
        ' centre are written as read.
        sql = sql & "id_grau_instrucao=" & escolaridade & ","
        sql = sql & "descricao_grau_instrucao='" & descEscolaridade & "', "
        sql = sql & "id_raca=" & raca & ","
        sql = sql & "descricao_raca='" & descRaca & "', "
        ' Deficiency is not read from the sheet: every updated employee gets id 0 and 'Nenhuma'.
        sql = sql & "id_deficiencia=0,"
        sql = sql & "descricao_deficiencia='Nenhuma', "
        sql = sql & "id_horario=" & horario & ","
        sql = sql & "horario_entre_dias=" & entreDias & ","
        sql = sql & "estado_civil='" & estadoCivil2 & "',"
        sql = sql & "id_departamento=" & departamento & ","
        sql = sql & "descricao_departamento='" & descDepartamento & "', "
        sql = sql & "id_secao=" & secao & ","
        sql = sql & "descricao_secao='" & descSecao & "', "
        sql = sql & "id_setor=" & setor & ","
        sql = sql & "descricao_setor='" & descSetor & "', "
        sql = sql & "id_centroCusto=" & centroCusto & " "
        sql = sql & " where id=" & codFuncionario

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the dependents import.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        exportarColaboradorDependentes()
    End Sub
    ''' <summary>
    ''' Reads columns A to E of the FUNCIONARIO sheet (code, name, relationship, birth date, sex)
    ''' and inserts one colaborador_filho row per line until column A is empty.
    ''' </summary>
    Private Sub exportarColaboradorDependentes()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0
                Dim a As String = "A"
                Dim b As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"
                Dim e As String = "E"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codFuncionario, nome, dataNascimento, parentesco, sexo As String


                ' Here i is the row index; this routine has no column variable named i, and the
                ' address is still built as letter & row.
                For i = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    codFuncionario = workbook.Worksheets("FUNCIONARIO").Cells(a & i).Value
                    nome = workbook.Worksheets("FUNCIONARIO").Cells(b & i).Value
                    dataNascimento = workbook.Worksheets("FUNCIONARIO").Cells(d & i).Value
                    ' Relationship comes from column C and birth date from column D, even though
                    ' the variables c and d are read in the other order.
                    parentesco = workbook.Worksheets("FUNCIONARIO").Cells(c & i).Value
                    sexo = workbook.Worksheets("FUNCIONARIO").Cells(e & i).Value

                    ' A blank employee code ends the whole dependents import.
                    If codFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' Several lines with the same employee code give several dependents; this
                    ' routine does not look for an existing dependent before inserting, so
                    ' rerunning the same file inserts the rows again.
                    salvarDependente(codFuncionario, nome.Trim, dataNascimento, parentesco, sexo)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the relationship description, reformats the birth date, derives a sex description
    ''' and inserts one colaborador_filho row linked by id_colaborador.
    ''' </summary>
    Private Sub salvarDependente(ByVal codFuncionario As String, ByVal nome As String, ByVal dataNascimento As String, ByVal parentesco As String, ByVal sexo As String)
        Dim sql As String

        Dim descParentesco As String = ""
        ' The relationship text is converted to Integer for the lookup, so an empty or non-numeric
        ' cell throws; its raw text is also written as tpDep below.
        buscarNomeParentesco(descParentesco, parentesco)

        Dim strSexo As String
        Dim dataN As String

        ' Same hand-built yyyy-MM-dd conversion as in salvarColaborador: 9 November 2010 gives
        ' "2010-11-09".
        Dim ano As String = Year(CDate(dataNascimento))
        Dim mes As String = Month(CDate(dataNascimento))

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        Dim dia As String = DateAndTime.Day(CDate(dataNascimento))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        dataN = ano & "-" & mes & "-" & dia

        ' The string is converted to a number for the comparison: "1" gives "Masculino", any other
        ' number such as 0 or 2 gives "Feminino", and empty or non-numeric text throws and ends
        ' the import.
        If sexo = 1 Then
            strSexo = "Masculino"
        Else
            strSexo = "Feminino"
        End If

        sql = "insert into colaborador_filho set "
        sql = sql & "id_colaborador=" & codFuncionario & ","
        sql = sql & "data_nascimento='" & dataN & "',"
        sql = sql & "nome='" & Replace(nome, "'", "''") & "',"
        ' id_sexo stores the raw sheet code unquoted, while descricao_sexo stores the text derived
        ' above, so the two stay consistent only for codes 1 and non-1.
        sql = sql & "id_sexo=" & sexo & ","
        sql = sql & "descricao_sexo='" & strSexo & "',"
        sql = sql & "tpDep=" & parentesco & ","
        sql = sql & "tpDep_descricao='" & descParentesco & "',"
        sql = sql & "id_nacionalidade= 105 ,"
        sql = sql & "descricao_nacionalidade='Brasil'"

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Turns a relationship code into its tipo_dependente description, or "" when no row has that
    ''' id.
    ''' </summary>
    Private Sub buscarNomeParentesco(ByRef descricao As String, ByVal codigo As Integer)
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * from tipo_dependente where id = " & codigo

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub

    ''' <summary>
    ''' Turns a schooling code into its grau_instrucao description, or "" when no row has that id.
    ''' </summary>
    Private Sub buscarDescricaoEscolaridade(ByRef descricao As String, ByVal codigo As Integer)
        Dim rs As New Recordset
        Dim sql As String


        sql = "Select * from grau_instrucao where id = " & codigo

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub

    ''' <summary>
    ''' Turns a race code into its raca description, or "" when no row has that id.
    ''' </summary>
    Private Sub buscarDescricaoRaca(ByRef descricao As String, ByVal codigo As Integer)
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * from raca where id = " & codigo

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub

    ''' <summary>
    ''' Starts the driving-licence import, which updates existing colaborador rows.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        exportarCNH()
    End Sub
    ''' <summary>
    ''' Reads column C (licence number), D (category) and E (expiry date) of the FUNCIONARIO sheet;
    ''' column B is not read. Each line updates the colaborador whose id is in column A.
    ''' </summary>
    Private Sub exportarCNH()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0
                Dim a As String = "A"
                Dim b As String = "C"
                Dim c As String = "D"
                Dim d As String = "E"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codFuncionario, cnh, dataVencimento, categoria As String


                For i = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    codFuncionario = workbook.Worksheets("FUNCIONARIO").Cells(a & i).Value
                    cnh = workbook.Worksheets("FUNCIONARIO").Cells(b & i).Value
                    dataVencimento = workbook.Worksheets("FUNCIONARIO").Cells(d & i).Value
                    categoria = workbook.Worksheets("FUNCIONARIO").Cells(c & i).Value

                    If codFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' Number and category are trimmed; an empty cell in either makes Trim throw
                    ' and ends the import. The expiry date is passed as read and converted in
                    ' atualizarColaboradorCNH.
                    atualizarColaboradorCNH(codFuncionario, cnh.Trim, dataVencimento, categoria.Trim)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Converts the expiry date to yyyy-MM-dd and updates the licence columns of the colaborador
    ''' matched by id; a blank or non-date expiry makes CDate throw, ending the import at this row.
    ''' </summary>
    Private Sub atualizarColaboradorCNH(ByVal codFuncionario As String, ByVal cnh As String, ByVal dataVencimento As String, ByVal categoria As String)
        Dim sql As String

        Dim ano As String = Year(CDate(dataVencimento))
        Dim mes As String = Month(CDate(dataVencimento))

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        Dim dia As String = DateAndTime.Day(CDate(dataVencimento))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        Dim dataV As String = ano & "-" & mes & "-" & dia

        ' Licence number and category are placed in quotes as given; the id in the WHERE clause is
        ' concatenated unquoted.
        sql = "update colaborador set "
        sql = sql & "cnh='" & cnh & "',"
        sql = sql & "categoria='" & categoria & "', "
        sql = sql & "dataVencimento='" & dataV & "' "
        sql = sql & " where id=" & codFuncionario

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Turns a department code into its departamento description, or "" when no row has that id.
    ''' </summary>
    Private Sub buscarDescricaoDepartamento(ByRef descricao As String, ByVal codigo As Integer)
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * from departamento where id = " & codigo

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub

    ''' <summary>
    ''' Turns a section code into its secao description, or "" when no row has that id.
    ''' </summary>
    Private Sub buscarDescricaoSecao(ByRef descricao As String, ByVal codigo As Integer)
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * from secao where id = " & codigo

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub

    ''' <summary>
    ''' Needs both keys because setor rows are identified by id_setor together with id_departamento;
    ''' a matching sector id under another department is not found.
    ''' </summary>
    Private Sub buscarDescricaoSetor(ByRef descricao As String, ByVal codigoSetor As Integer, ByVal codigoDepartamento As Integer)
        Dim rs As New Recordset
        Dim sql As String


        sql = ""
        sql = "Select * from setor where id_setor = " & codigoSetor & " and id_departamento = " & codigoDepartamento

        classMySQL.Consultar(sql, rs, True, True)
        descricao = ""
        If rs.RecordCount > 0 Then
            descricao = rs.Fields("descricao").Value
        End If

    End Sub
    ''' <summary>
    ''' Starts the health-plan members import.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        exportarConvenios()
    End Sub
    ''' <summary>
    ''' Same column layout as the dependents import (A code, B name, C relationship, D birth date, E
    ''' type), but each line goes to colaborador_convenio through salvarConvenio.
    ''' </summary>
    Private Sub exportarConvenios()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0
                Dim a As String = "A"
                Dim b As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"
                Dim e As String = "E"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codFuncionario, nome, dataNascimento, parentesco, tipo As String


                For i = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    codFuncionario = workbook.Worksheets("FUNCIONARIO").Cells(a & i).Value
                    nome = workbook.Worksheets("FUNCIONARIO").Cells(b & i).Value
                    dataNascimento = workbook.Worksheets("FUNCIONARIO").Cells(d & i).Value
                    parentesco = workbook.Worksheets("FUNCIONARIO").Cells(c & i).Value
                    tipo = workbook.Worksheets("FUNCIONARIO").Cells(e & i).Value

                    If codFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' Stops at the first blank code, as the other imports do; the name is trimmed
                    ' first.
                    salvarConvenio(codFuncionario, nome.Trim, dataNascimento, parentesco, tipo)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike salvarDependente, no lookup is made: the relationship is stored as quoted text from
    ''' the sheet and tipo is written unquoted as read.
    ''' </summary>
    Private Sub salvarConvenio(ByVal codFuncionario As String, ByVal nome As String, ByVal dataNascimento As String, ByVal parentesco As String, ByVal tipo As String)
        Dim sql As String

        Dim dataN As String

        Dim ano As String = Year(CDate(dataNascimento))
        Dim mes As String = Month(CDate(dataNascimento))

        If mes.Length = 1 Then
            mes = "0" & mes
        End If

        Dim dia As String = DateAndTime.Day(CDate(dataNascimento))
        If dia.Length = 1 Then
            dia = "0" & dia
        End If

        dataN = ano & "-" & mes & "-" & dia

        sql = "insert into colaborador_convenio set "
        sql = sql & "id_colaborador=" & codFuncionario & ","
        sql = sql & "data_nascimento='" & dataN & "',"
        sql = sql & "nome='" & Replace(nome, "'", "''") & "',"
        sql = sql & "tipo=" & tipo & ","
        sql = sql & "parentesco='" & parentesco & "'"

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the monthly events import from the EVENTO sheet.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        exportarEventosMes()
    End Sub
    ''' <summary>
    ''' Reads columns A to L of the EVENTO sheet and inserts one colaborador_evento row per line
    ''' until column A is empty.
    ''' </summary>
    Private Sub exportarEventosMes()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim F As String = "F"
                Dim G As String = "G"
                Dim H As String = "H"
                Dim I As String = "I"
                Dim J As String = "J"
                Dim K As String = "K"
                Dim L As String = "L"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim chave, codFuncionario, evento, mes_ano, valor, tpCalc, tipo, descricao, baseCalculo, usamAdianta, qtd, qtdFixa As String

                For lin As Integer = 2 To workbook.Worksheets("EVENTO").Rows.Count

                    chave = workbook.Worksheets("EVENTO").Cells(A & lin).Value
                    codFuncionario = workbook.Worksheets("EVENTO").Cells(B & lin).Value
                    evento = workbook.Worksheets("EVENTO").Cells(C & lin).Value
                    qtd = workbook.Worksheets("EVENTO").Cells(D & lin).Value
                    qtdFixa = workbook.Worksheets("EVENTO").Cells(E & lin).Value
                    mes_ano = workbook.Worksheets("EVENTO").Cells(F & lin).Value
                    valor = workbook.Worksheets("EVENTO").Cells(G & lin).Value
                    tpCalc = workbook.Worksheets("EVENTO").Cells(H & lin).Value
                    tipo = workbook.Worksheets("EVENTO").Cells(I & lin).Value
                    descricao = workbook.Worksheets("EVENTO").Cells(J & lin).Value
                    baseCalculo = workbook.Worksheets("EVENTO").Cells(K & lin).Value
                    usamAdianta = workbook.Worksheets("EVENTO").Cells(L & lin).Value

                    ' The stop test uses column A, not the employee code in column B; column A
                    ' itself is not written to the database.
                    If chave = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' The last two arguments are "", so salvarEventos leaves dias_uteis and
                    ' domingos_feriados out of the statement for every row of this import.
                    salvarEventos(codFuncionario, evento, qtd, qtdFixa, mes_ano, valor, tpCalc, tipo, descricao, baseCalculo, "", "")

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one colaborador_evento INSERT from event values; description and calculation type
    ''' have apostrophes doubled, other text is quoted as given, and ids, quantity, value and the
    ''' fixed flag are unquoted.
    ''' </summary>
    Private Sub salvarEventos(ByVal codFuncionario As String, ByVal evento As String, ByVal quantidade As String, ByVal fixo As String, ByVal ano_mes As String, ByVal valor As String, ByVal tipoCalculo As String, ByVal tipo As String, ByVal descricao As String, ByVal base As String, ByVal uteis As String, ByVal domingos As String)
        Dim sql As String

        sql = "insert into colaborador_evento set "
        sql = sql & "id_colaborador=" & codFuncionario & ","
        sql = sql & "id_evento=" & evento & ","
        sql = sql & "descricao='" & Replace(descricao, "'", "''") & "',"
        ' Only the decimal comma is swapped, e.g. "2,5" becomes 2.5, so these cells must carry no
        ' thousands separator.
        sql = sql & "quantidade=" & Replace(quantidade, ",", ".") & ","
        sql = sql & "valor=" & Replace(valor, ",", ".") & ","
        sql = sql & "tipo_calculo='" & Replace(tipoCalculo, "'", "''") & "',"
        sql = sql & "fixo=" & fixo & ","
        sql = sql & "ano_mes='" & ano_mes & "',"
        sql = sql & "base_calculo='" & base & "',"
        ' The optional columns are appended only when non-empty, each with its own trailing comma;
        ' tipo comes last without a comma, so the list stays well formed whichever optional
        ' columns are present.
        If uteis <> "" Then
            sql = sql & "dias_uteis=" & uteis & ","
        End If
        If domingos <> "" Then
            sql = sql & "domingos_feriados=" & domingos & ","
        End If
        sql = sql & "tipo='" & tipo & "' "

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the self-employed workers import.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        exportarAutonomo()
    End Sub
    ''' <summary>
    ''' Reads columns A to V of the FUNCIONARIO sheet into twenty-two fields and inserts one
    ''' autonomo row per line through salvarAutonomo until column A is empty.
    ''' </summary>
    Private Sub exportarAutonomo()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim F As String = "F"
                Dim G As String = "G"
                Dim H As String = "H"
                Dim I As String = "I"
                Dim J As String = "J"
                Dim K As String = "K"
                Dim L As String = "L"
                Dim M As String = "M"
                Dim n As String = "N"
                Dim o As String = "O"
                Dim p As String = "P"
                Dim q As String = "Q"
                Dim r As String = "R"
                Dim s As String = "S"
                Dim t As String = "T"
                Dim u As String = "U"
                Dim v As String = "V"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim Autonomo, nome, cpf, rg, sexo, idNacionalidade, nacionalidade, pis, idCbo, cbo, logradouro, numero, bairro, cep, idEstado, estado, idMunicipio, municipio, tipoLogradouro, idCentroCusto, IdCategoria, Complemento As String


                For lin As Integer = 2 To workbook.Worksheets("FUNCIONARIO").Rows.Count

                    Autonomo = workbook.Worksheets("FUNCIONARIO").Cells(A & lin).Value
                    nome = workbook.Worksheets("FUNCIONARIO").Cells(B & lin).Value
                    cpf = workbook.Worksheets("FUNCIONARIO").Cells(C & lin).Value
                    rg = workbook.Worksheets("FUNCIONARIO").Cells(D & lin).Value
                    sexo = workbook.Worksheets("FUNCIONARIO").Cells(E & lin).Value
                    idNacionalidade = workbook.Worksheets("FUNCIONARIO").Cells(F & lin).Value
                    nacionalidade = workbook.Worksheets("FUNCIONARIO").Cells(G & lin).Value
                    pis = workbook.Worksheets("FUNCIONARIO").Cells(H & lin).Value
                    idCbo = workbook.Worksheets("FUNCIONARIO").Cells(I & lin).Value
                    cbo = workbook.Worksheets("FUNCIONARIO").Cells(J & lin).Value
                    logradouro = workbook.Worksheets("FUNCIONARIO").Cells(K & lin).Value
                    numero = workbook.Worksheets("FUNCIONARIO").Cells(L & lin).Value
                    bairro = workbook.Worksheets("FUNCIONARIO").Cells(M & lin).Value
                    cep = workbook.Worksheets("FUNCIONARIO").Cells(n & lin).Value
                    idEstado = workbook.Worksheets("FUNCIONARIO").Cells(o & lin).Value
                    estado = workbook.Worksheets("FUNCIONARIO").Cells(p & lin).Value
                    idMunicipio = workbook.Worksheets("FUNCIONARIO").Cells(q & lin).Value
                    municipio = workbook.Worksheets("FUNCIONARIO").Cells(r & lin).Value
                    tipoLogradouro = workbook.Worksheets("FUNCIONARIO").Cells(s & lin).Value
                    idCentroCusto = workbook.Worksheets("FUNCIONARIO").Cells(t & lin).Value
                    IdCategoria = workbook.Worksheets("FUNCIONARIO").Cells(u & lin).Value
                    Complemento = workbook.Worksheets("FUNCIONARIO").Cells(v & lin).Value

                    If Autonomo = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' The name is trimmed and PIS dots removed, as in the employee import; the
                    ' other values, including ids and descriptions, are passed as read.
                    salvarAutonomo(Autonomo, nome.Trim, cpf, rg, sexo, idNacionalidade, nacionalidade, pis.Replace(".", ""), idCbo, cbo, logradouro, numero, bairro, cep, idEstado, estado, idMunicipio, municipio, tipoLogradouro, idCentroCusto, IdCategoria, Complemento)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike salvarColaborador, no lookups are made: nationality, CBO, state and municipality ids
    ''' and descriptions all come straight from the sheet. Street, number, district, complement and
    ''' name have apostrophes doubled; the other text values are quoted as given.
    ''' </summary>
    Private Sub salvarAutonomo(ByVal Autonomo As String, ByVal nome As String, ByVal cpf As String, ByVal rg As String, ByVal Sexo As String, ByVal IdNascionalidade As String, ByVal Nascionalidade As String, ByVal pis As String, ByVal IdCBO As String, ByVal CBO As String, ByVal Logradouro As String, ByVal numero As String, ByVal bairro As String, ByVal cep As String, ByVal IdEstado As String, ByVal Estado As String, ByVal IdMunicipio As String, ByVal municipio As String, ByVal tipoLogradouro As String, ByVal IdCentroCusto As String, ByVal IdCategoria As String, ByVal Complemento As String)
        Dim sql As String

        ' Strips the CPF mask the same way as for employees: "111.222.333-44" becomes
        ' "11122233344".
        Dim cpfSalvar As String = cpf.Replace(".", "").Replace("-", "")

        Dim hoje As Date = Date.Now

        sql = "insert into autonomo set "
        sql = sql & "id=" & Autonomo & ","
        sql = sql & "dtAlteracao='" & Format(hoje, "yyyy-MM-dd") & "',"
        sql = sql & "nome='" & Replace(nome, "'", "''") & "',"
        sql = sql & "cpf='" & cpfSalvar & "',"
        sql = sql & "rg='" & rg & "',"
        sql = sql & "Sexo='" & Sexo & "',"
        sql = sql & "id_nacionalidade=" & IdNascionalidade & ","
        sql = sql & "descricao_nacionalidade='" & Nascionalidade & "',"
        sql = sql & "pis_pasep='" & pis & "',"
        sql = sql & "id_cbo=" & IdCBO & ","
        sql = sql & "descricao_cbo='" & CBO & "',"
        sql = sql & "logradouro='" & Replace(Logradouro, "'", "''") & "',"
        sql = sql & "numero='" & Replace(numero, "'", "''") & "',"
        sql = sql & "bairro='" & Replace(bairro, "'", "''") & "',"
        sql = sql & "complemento='" & Replace(Complemento, "'", "''") & "',"
        sql = sql & "cep='" & cep & "',"
        sql = sql & "id_estado=" & IdEstado & ","
        sql = sql & "descricao_estado='" & Estado & "',"
        ' With no municipality id, both municipality columns are left out, so a municipality name
        ' without an id is not stored.
        If IdMunicipio <> "" Then
            sql = sql & "id_municipio=" & IdMunicipio & ","
            sql = sql & "descricao_municipio='" & municipio & "',"
        End If
        ' The sheet value is written directly as the street-type code, without the abbreviation
        ' lookup the employee import uses.
        If tipoLogradouro <> "" Then
            sql = sql & "codTipoLogradouro='" & tipoLogradouro & "',"
        End If
        ' Cost centre and category ids are unquoted and come last; the final pair has no trailing
        ' comma.
        sql = sql & "id_centroCusto=" & IdCentroCusto & ","
        sql = sql & "id_categoria=" & IdCategoria & " "

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the advance-payment detail import.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        exportarAdiantamentoDET()
    End Sub
    ''' <summary>
    ''' Reads columns A to K of the ADIANTAMENTO_DET sheet and inserts one folha_adiantamento_det
    ''' row per line until column A is empty.
    ''' </summary>
    Private Sub exportarAdiantamentoDET()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim f As String = "F"
                Dim g As String = "G"
                Dim h As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim idReceita, ano_mes, idAdiantamento, evento, descricao, quantidade, valor, tipo, mesRef, baseIRPF, ordem As String


                For lin As Integer = 2 To workbook.Worksheets("ADIANTAMENTO_DET").Rows.Count

                    idReceita = workbook.Worksheets("ADIANTAMENTO_DET").Cells(A & lin).Value
                    ano_mes = workbook.Worksheets("ADIANTAMENTO_DET").Cells(B & lin).Value
                    idAdiantamento = workbook.Worksheets("ADIANTAMENTO_DET").Cells(C & lin).Value
                    evento = workbook.Worksheets("ADIANTAMENTO_DET").Cells(D & lin).Value
                    descricao = workbook.Worksheets("ADIANTAMENTO_DET").Cells(E & lin).Value
                    quantidade = workbook.Worksheets("ADIANTAMENTO_DET").Cells(f & lin).Value
                    valor = workbook.Worksheets("ADIANTAMENTO_DET").Cells(g & lin).Value
                    tipo = workbook.Worksheets("ADIANTAMENTO_DET").Cells(h & lin).Value
                    mesRef = workbook.Worksheets("ADIANTAMENTO_DET").Cells(i & lin).Value
                    baseIRPF = workbook.Worksheets("ADIANTAMENTO_DET").Cells(j & lin).Value
                    ordem = workbook.Worksheets("ADIANTAMENTO_DET").Cells(k & lin).Value

                    If idReceita = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' Number cleanup happens here, not in the save method: valor only swaps the
                    ' comma for a dot, while quantidade, baseIRPF and ordem first drop dots, so
                    ' "1.234,56" becomes "1234.56". Column A is passed as the colaborador argument
                    ' and ends up in id_colaborador.
                    salvarAdiantamentoDet(idReceita, ano_mes, idAdiantamento, evento, descricao.Trim, valor.Replace(",", "."), quantidade.Replace(".", "").Replace(",", "."), tipo, mesRef, baseIRPF.Replace(".", "").Replace(",", "."), ordem.Replace(".", "").Replace(",", "."))

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one folha_adiantamento_det INSERT; all values except the description are concatenated
    ''' into the text, with ano_mes, ids, quantity, value, base and order unquoted.
    ''' </summary>
    Private Sub salvarAdiantamentoDet(ByVal colaborador As String, ByVal ano_mes As String, ByVal idAdiantamento As String, ByVal evento As String, ByVal descricao As String, ByVal valor As String, ByVal quantidade As String, ByVal tipo As String, ByVal mes_Ano As String, ByVal base As String, ByVal ordem As String)
        Dim sql As String

        sql = "insert into folha_adiantamento_det set "
        sql = sql & "ano_mes=" & ano_mes & ","
        sql = sql & "id_adiantamento=" & idAdiantamento & ","
        sql = sql & "id_colaborador=" & colaborador & ","
        sql = sql & "id_evento=" & evento & ","
        ' The description is the only value handed separately to ExecutarParametros, matched to
        ' the @p0 placeholder, so it is not apostrophe-doubled here.
        sql = sql & "descricao=@p0,"
        sql = sql & "quantidade=" & quantidade & ","
        sql = sql & "valor=" & valor & ","
        ' The mes_Ano parameter receives the sheet's mesRef (column I) and is stored in
        ' mes_ano_formatado.
        sql = sql & "tipo='" & tipo & "',"
        sql = sql & "mes_ano_formatado='" & mes_Ano & "',"
        sql = sql & "base_irpf=" & base & ","
        sql = sql & "ordem=" & ordem & " "

        If classMySQL.ExecutarParametros(sql, descricao) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the import of the ADIANTAMENTO sheet.
    ''' </summary>
    Private Sub btnFolhaDetalhe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolhaDetalhe.Click
        exportarAdiantamento()
    End Sub
    ''' <summary>
    ''' Reads columns A to G of the ADIANTAMENTO sheet and inserts one folha_adiantamento row per
    ''' line through salvarAdiantamento.
    ''' </summary>
    Private Sub exportarAdiantamento()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim f As String = "F"
                Dim g As String = "G"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim idFolha, ano_mes, codigoFuncionario, nome, cpf, cbo, descricaoCBO As String


                For i = 2 To workbook.Worksheets("ADIANTAMENTO").Rows.Count

                    idFolha = workbook.Worksheets("ADIANTAMENTO").Cells(A & i).Value
                    ano_mes = workbook.Worksheets("ADIANTAMENTO").Cells(B & i).Value
                    codigoFuncionario = workbook.Worksheets("ADIANTAMENTO").Cells(C & i).Value
                    nome = workbook.Worksheets("ADIANTAMENTO").Cells(D & i).Value
                    cpf = workbook.Worksheets("ADIANTAMENTO").Cells(E & i).Value
                    cbo = workbook.Worksheets("ADIANTAMENTO").Cells(f & i).Value
                    descricaoCBO = workbook.Worksheets("ADIANTAMENTO").Cells(g & i).Value

                    ' Here the stop test uses column C, the employee code, rather than column A.
                    If codigoFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    salvarAdiantamento(idFolha, ano_mes, codigoFuncionario, nome, cpf, cbo, descricaoCBO)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    Private Sub salvarAdiantamento(ByVal Id As String, ByVal ano_mes As String, ByVal colaborador As String, ByVal Nome As String, ByVal CPF As String, ByVal IdCbo As String, ByVal CBO As String)
        Dim sql As String

        sql = "insert into folha_adiantamento set "
        sql = sql & "id=@p0,"
        sql = sql & "ano_mes=@p1,"
        sql = sql & "id_colaborador=@p2,"
        sql = sql & "nome=@p3,"
        sql = sql & "cpf=@p4,"
        sql = sql & "id_cbo=@p5,"
        sql = sql & "descricao_cbo=@p6 "

        If classMySQL.ExecutarParametros(sql, Id, ano_mes, colaborador, Nome, CPF, IdCbo, CBO) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the bank-account import, which updates existing colaborador rows.
    ''' </summary>
    Private Sub btBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBancos.Click
        exportarBancos()
    End Sub
    ''' <summary>
    ''' Reads columns A to D of the BANCO sheet (employee code, bank id, branch, account) and
    ''' updates one colaborador per line until column A is empty.
    ''' </summary>
    Private Sub exportarBancos()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim a As String = "A"
                Dim b As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codigo, banco, agencia, conta As String


                For i = 2 To workbook.Worksheets("BANCO").Rows.Count

                    codigo = workbook.Worksheets("BANCO").Cells(a & i).Value
                    banco = workbook.Worksheets("BANCO").Cells(b & i).Value
                    agencia = workbook.Worksheets("BANCO").Cells(c & i).Value
                    conta = workbook.Worksheets("BANCO").Cells(d & i).Value

                    ' A blank employee code ends the bank import.
                    If codigo = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    atualizarContaColaborador(codigo, banco, agencia, conta)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Updates the bank columns of the colaborador matched by id; the bank id is unquoted, branch
    ''' and account go in quotes as given, so leading zeros in those text cells are kept.
    ''' </summary>
    Private Sub atualizarContaColaborador(ByVal codFuncionario As String, ByVal banco As String, ByVal agencia As String, ByVal conta As String)
        Dim sql As String


        sql = "update colaborador set "
        sql = sql & "id_banco=" & banco & ","
        sql = sql & "agencia='" & agencia & "', "
        sql = sql & "conta='" & conta & "' "
        sql = sql & " where id=" & codFuncionario

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the payroll header import from the FOLHA sheet.
    ''' </summary>
    Private Sub btFolha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFolha.Click
        exportarDadosFolha()
    End Sub
    ''' <summary>
    ''' Reads columns A to H of the FOLHA sheet and inserts one folha row per line until column A,
    ''' the year-month, is empty.
    ''' </summary>
    Private Sub exportarDadosFolha()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim F As String = "F"
                Dim G As String = "G"
                Dim H As String = "H"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim ano_mes, funcionario, nome, cpf, rg, cbo, cboDescricao, pagamento As String


                For i = 2 To workbook.Worksheets("FOLHA").Rows.Count

                    ano_mes = workbook.Worksheets("FOLHA").Cells(A & i).Value
                    funcionario = workbook.Worksheets("FOLHA").Cells(B & i).Value
                    nome = workbook.Worksheets("FOLHA").Cells(C & i).Value
                    cpf = workbook.Worksheets("FOLHA").Cells(D & i).Value
                    rg = workbook.Worksheets("FOLHA").Cells(E & i).Value
                    cbo = workbook.Worksheets("FOLHA").Cells(F & i).Value
                    cboDescricao = workbook.Worksheets("FOLHA").Cells(G & i).Value
                    pagamento = workbook.Worksheets("FOLHA").Cells(H & i).Value

                    If ano_mes = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    salvarFolha(ano_mes, funcionario, nome, cpf, rg, cbo, cboDescricao, pagamento)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    Private Sub salvarFolha(ByVal ano_mes As String, ByVal funcionario As String, ByVal nome As String, ByVal cpf As String, ByVal rg As String, ByVal cbo As String, ByVal descricaoCBO As String, ByVal pagamento As String)
        Dim sql As String

        sql = "insert into folha set "
        sql = sql & "ano_mes=@p0,"
        sql = sql & "id_colaborador=@p1,"
        sql = sql & "nome=@p2,"
        sql = sql & "cpf=@p3,"
        sql = sql & "rg=@p4,"
        sql = sql & "id_cbo=@p5,"
        sql = sql & "dtPagto=@p6,"
        sql = sql & "descricao_cbo=@p7 "

        If classMySQL.ExecutarParametros(sql, ano_mes, funcionario, nome, cpf, rg, cbo, pagamento, descricaoCBO) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the payroll detail import from the FOLHA_DET sheet.
    ''' </summary>
    Private Sub btFolhaDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFolhaDet.Click
        exportarFolhaDetalhe()
    End Sub
    ''' <summary>
    ''' Reads columns A to L of the FOLHA_DET sheet and inserts one folha_det row per line until
    ''' column A, the year-month, is empty.
    ''' </summary>
    Private Sub exportarFolhaDetalhe()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim F As String = "F"
                Dim G As String = "G"
                Dim H As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"
                Dim l As String = "L"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim ano_mes, codigoFuncionario, idEvento, descricaoEvento, quantidade, valor, tipo, baseCalculo, tipoCalculo, tipoProcessamento, mesReferencia, pagamento As String


                For lin As Integer = 2 To workbook.Worksheets("FOLHA_DET").Rows.Count

                    ano_mes = workbook.Worksheets("FOLHA_DET").Cells(A & lin).Value
                    codigoFuncionario = workbook.Worksheets("FOLHA_DET").Cells(B & lin).Value
                    idEvento = workbook.Worksheets("FOLHA_DET").Cells(C & lin).Value
                    descricaoEvento = workbook.Worksheets("FOLHA_DET").Cells(D & lin).Value
                    quantidade = workbook.Worksheets("FOLHA_DET").Cells(E & lin).Value
                    valor = workbook.Worksheets("FOLHA_DET").Cells(F & lin).Value
                    tipo = workbook.Worksheets("FOLHA_DET").Cells(G & lin).Value
                    baseCalculo = workbook.Worksheets("FOLHA_DET").Cells(H & lin).Value
                    tipoCalculo = workbook.Worksheets("FOLHA_DET").Cells(i & lin).Value
                    tipoProcessamento = workbook.Worksheets("FOLHA_DET").Cells(j & lin).Value
                    mesReferencia = workbook.Worksheets("FOLHA_DET").Cells(k & lin).Value
                    pagamento = workbook.Worksheets("FOLHA_DET").Cells(l & lin).Value

                    If ano_mes = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    ' The argument order differs from the column order: mesReferencia (column K)
                    ' is passed before baseCalculo (column H) to match salvarFolhaDetalhe's
                    ' parameter list.
                    salvarFolhaDetalhe(ano_mes, codigoFuncionario, idEvento, descricaoEvento, quantidade, valor, tipo, mesReferencia, baseCalculo, tipoCalculo, tipoProcessamento, pagamento)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    Private Sub salvarFolhaDetalhe(ByVal ano_mes As String, ByVal codigoFuncionario As String, ByVal idEvento As String, ByVal descricaoEvento As String, ByVal quantidade As String, ByVal valor As String, ByVal tipo As String, ByVal mesReferencia As String, ByVal baseCalculo As String, ByVal tipoCalculo As String, ByVal tipoProcessamento As String, ByVal pagamento As String)
        Dim sql As String

        sql = "insert into folha_det set "
        sql = sql & "ano_mes=" & ano_mes & ","
        sql = sql & "id_colaborador=" & codigoFuncionario & ","
        sql = sql & "id_evento=" & idEvento & ","
        sql = sql & "descricao=@p0,"
        ' Quantity and value swap only the decimal comma, e.g. "8,75" becomes 8.75.
        sql = sql & "quantidade=" & Replace(quantidade, ",", ".") & ","
        sql = sql & "valor=" & Replace(valor, ",", ".") & ", "
        sql = sql & "tipo='" & tipo & "', "
        sql = sql & "base_calculo='" & baseCalculo & "',"
        sql = sql & "tipo_calculo='" & tipoCalculo & "',"
        sql = sql & "tipo_processamento='" & tipoProcessamento & "',"
        ' The payment date is stored as the cell text in quotes, without the CDate reformatting
        ' used by the employee imports, so its format depends on how the sheet holds it.
        sql = sql & "dtPagto='" & pagamento & "',"
        sql = sql & "mes_ano_formatado='" & mesReferencia & "' "

        If classMySQL.ExecutarParametros(sql, descricaoEvento) = False Then
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Starts the payroll totals import from the FOLHA_TOTAL sheet.
    ''' </summary>
    Private Sub btFolhaTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFolhaTotal.Click
        exportarFolhaTotal()
    End Sub
    ''' <summary>
    ''' Reads columns A to L of the FOLHA_TOTAL sheet and inserts one folha_total row per line until
    ''' column A, the employee code, is empty.
    ''' </summary>
    Private Sub exportarFolhaTotal()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim C As String = "C"
                Dim D As String = "D"
                Dim E As String = "E"
                Dim F As String = "F"
                Dim G As String = "G"
                Dim H As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"
                Dim l As String = "L"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim codigoFuncionario, ano_mes, valorFolha, valorAdiantamento, baseIRPF, baseINSS, baseFGTS, valorINSS, valorIRPF, valorFGTS, baseAdiantamento, atrasos As String

                For lin As Integer = 2 To workbook.Worksheets("FOLHA_TOTAL").Rows.Count

                    codigoFuncionario = workbook.Worksheets("FOLHA_TOTAL").Cells(A & lin).Value
                    ano_mes = workbook.Worksheets("FOLHA_TOTAL").Cells(B & lin).Value
                    valorFolha = workbook.Worksheets("FOLHA_TOTAL").Cells(C & lin).Value
                    valorAdiantamento = workbook.Worksheets("FOLHA_TOTAL").Cells(D & lin).Value
                    baseIRPF = workbook.Worksheets("FOLHA_TOTAL").Cells(E & lin).Value
                    baseINSS = workbook.Worksheets("FOLHA_TOTAL").Cells(F & lin).Value
                    baseFGTS = workbook.Worksheets("FOLHA_TOTAL").Cells(G & lin).Value
                    valorINSS = workbook.Worksheets("FOLHA_TOTAL").Cells(H & lin).Value
                    valorIRPF = workbook.Worksheets("FOLHA_TOTAL").Cells(i & lin).Value
                    valorFGTS = workbook.Worksheets("FOLHA_TOTAL").Cells(j & lin).Value
                    baseAdiantamento = workbook.Worksheets("FOLHA_TOTAL").Cells(k & lin).Value
                    atrasos = workbook.Worksheets("FOLHA_TOTAL").Cells(l & lin).Value

                    If codigoFuncionario = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    salvarFolhaTotal(codigoFuncionario, ano_mes, valorFolha, valorAdiantamento, baseIRPF, baseINSS, baseFGTS, valorINSS, valorIRPF, valorFGTS, baseAdiantamento, atrasos)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Writes every amount unquoted after swapping the decimal comma, e.g. "1500,75" becomes
    ''' 1500.75. The SQL lists columns in a different order from the parameters; the mapping follows
    ''' the names, with column K landing in base_irpf_adiantamento and column L in valor_atrasos.
    ''' </summary>
    Private Sub salvarFolhaTotal(ByVal codigoFuncionario As String, ByVal ano_mes As String, ByVal valorFolha As String, ByVal valorAdiantamento As String, ByVal baseIRPF As String, ByVal baseINSS As String, ByVal baseFGTS As String, ByVal valorINSS As String, ByVal valorIRPF As String, ByVal valorFGTS As String, ByVal baseAdiantamentoIRPF As String, ByVal valorAtrasos As String)
        Dim sql As String

        sql = "insert into folha_total set "
        sql = sql & "id_colaborador=" & codigoFuncionario & ","
        sql = sql & "ano_mes=" & ano_mes & ","
        sql = sql & "total_folha=" & Replace(valorFolha, ",", ".") & ","
        sql = sql & "valor_adiantamento=" & Replace(valorAdiantamento, ",", ".") & ","
        sql = sql & "valor_inss=" & Replace(valorINSS, ",", ".") & ","
        sql = sql & "valor_irpf=" & Replace(valorIRPF, ",", ".") & ","
        sql = sql & "base_irpf=" & Replace(baseIRPF, ",", ".") & ","
        sql = sql & "base_inss=" & Replace(baseINSS, ",", ".") & ","
        sql = sql & "valor_fgts=" & Replace(valorFGTS, ",", ".") & ","
        sql = sql & "base_fgts=" & Replace(baseFGTS, ",", ".") & ","
        sql = sql & "valor_atrasos=" & Replace(valorAtrasos, ",", ".") & ","
        sql = sql & "base_irpf_adiantamento=" & Replace(baseAdiantamentoIRPF, ",", ".") & " "

        If classMySQL.Executar(sql, True, True, 0) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Reads columns A to Q of the DECIMO_TERCEIRO sheet and inserts one decimoterceiro row per
    ''' line until column A, the year, is empty; it is started by bt13_Click further down.
    ''' </summary>
    Private Sub exportaDecimoTerceiro()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"
                Dim e As String = "E"
                Dim f As String = "F"
                Dim g As String = "G"
                Dim h As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"
                Dim l As String = "L"
                Dim m As String = "M"
                Dim n As String = "N"
                Dim o As String = "O"
                Dim p As String = "P"
                Dim q As String = "Q"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim ano, funcionario, parcela, nome, cpf, rg, idCbo, cbo, ano_mes, salario, BaseINSS, baseFGTS, baseIRPF, INSS, FGTS, IRPF, salarioBase As String


                For lin As Integer = 2 To workbook.Worksheets("DECIMO_TERCEIRO").Rows.Count

                    ano = workbook.Worksheets("DECIMO_TERCEIRO").Cells(A & lin).Value
                    funcionario = workbook.Worksheets("DECIMO_TERCEIRO").Cells(B & lin).Value
                    parcela = workbook.Worksheets("DECIMO_TERCEIRO").Cells(c & lin).Value
                    nome = workbook.Worksheets("DECIMO_TERCEIRO").Cells(d & lin).Value
                    cpf = workbook.Worksheets("DECIMO_TERCEIRO").Cells(e & lin).Value
                    rg = workbook.Worksheets("DECIMO_TERCEIRO").Cells(f & lin).Value
                    idCbo = workbook.Worksheets("DECIMO_TERCEIRO").Cells(g & lin).Value
                    cbo = workbook.Worksheets("DECIMO_TERCEIRO").Cells(h & lin).Value
                    ano_mes = workbook.Worksheets("DECIMO_TERCEIRO").Cells(i & lin).Value
                    salario = workbook.Worksheets("DECIMO_TERCEIRO").Cells(j & lin).Value
                    BaseINSS = workbook.Worksheets("DECIMO_TERCEIRO").Cells(k & lin).Value
                    baseFGTS = workbook.Worksheets("DECIMO_TERCEIRO").Cells(l & lin).Value
                    baseIRPF = workbook.Worksheets("DECIMO_TERCEIRO").Cells(m & lin).Value
                    INSS = workbook.Worksheets("DECIMO_TERCEIRO").Cells(n & lin).Value
                    FGTS = workbook.Worksheets("DECIMO_TERCEIRO").Cells(o & lin).Value
                    IRPF = workbook.Worksheets("DECIMO_TERCEIRO").Cells(p & lin).Value
                    salarioBase = workbook.Worksheets("DECIMO_TERCEIRO").Cells(q & lin).Value

                    ' The stop test uses the year in column A.
                    If ano = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    salvarDecimoTerceiro(ano, funcionario, parcela, nome, cpf, rg, idCbo, cbo, ano_mes, salario, BaseINSS, baseFGTS, baseIRPF, INSS, FGTS, IRPF, salarioBase)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    Private Sub salvarDecimoTerceiro(ByVal ano As String, ByVal funcionario As String, ByVal parcela As String, ByVal nome As String, ByVal cpf As String, ByVal rg As String, ByVal idCBO As String, ByVal descricaoCBO As String, ByVal anoMes As String, ByVal salario As String, ByVal baseINSS As String, ByVal baseFGTS As String, ByVal baseIRPF As String, ByVal valorINSS As String, ByVal valorFGTS As String, ByVal valorIRPF As String, ByVal salarioBase As String)
        Dim sql As String

        sql = "insert into decimoterceiro set "
        sql = sql & "ano='" & ano & "',"
        sql = sql & "id_colaborador=" & funcionario & ","
        sql = sql & "parcela=" & parcela & ","
        sql = sql & "nome=@p0,"
        sql = sql & "cpf='" & cpf & "',"
        sql = sql & "rg='" & rg & "',"
        sql = sql & "id_cbo=" & idCBO & ","
        sql = sql & "descricao_cbo='" & Replace(descricaoCBO, "'", "''") & "',"
        ' The payment date is a fixed literal in the statement, not a sheet value, so every row of
        ' this import gets the same dtPagto.
        sql = sql & "dtPagto='2021-12-30',"
        sql = sql & "ano_mes=" & anoMes & ","
        sql = sql & "valorSalarioReceber=" & Replace(salario, ",", ".") & ","
        sql = sql & "base_inss=" & Replace(baseINSS, ",", ".") & ","
        sql = sql & "base_fgts=" & Replace(baseFGTS, ",", ".") & ","
        sql = sql & "base_irpf=" & Replace(baseIRPF, ",", ".") & ","
        sql = sql & "valor_inss=" & Replace(valorINSS, ",", ".") & ","
        sql = sql & "valor_fgts=" & Replace(valorFGTS, ",", ".") & ","
        sql = sql & "valor_irpf=" & Replace(valorIRPF, ",", ".") & ","
        sql = sql & "valor_salario_base=" & Replace(salarioBase, ",", ".") & " "

        If classMySQL.ExecutarParametros(sql, nome) = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Starts the thirteenth-salary header import.
    ''' </summary>
    Private Sub bt13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt13.Click
        exportaDecimoTerceiro()
    End Sub

    ''' <summary>
    ''' Starts the thirteenth-salary detail import.
    ''' </summary>
    Private Sub bt13det_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt13det.Click
        exportaDecimoTerceiro_det()
    End Sub
    ''' <summary>
    ''' Reads columns A to Q of the DECIMO_TERCEIRO_DET sheet and inserts one decimoterceiro_det row
    ''' per line until column A, the year, is empty.
    ''' </summary>
    Private Sub exportaDecimoTerceiro_det()
        Dim fAguarde As New Apoio.UI.frmAguarde
        Try

            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)

            Dim arquivo = ofd.FileName

            fAguarde.Show(Me)
            Me.Enabled = False

            If File.Exists(arquivo) Then

                Dim item As New ListViewItem

                Dim workbook As New ExcelFile
                Dim linha As Integer = 0

                Dim A As String = "A"
                Dim B As String = "B"
                Dim c As String = "C"
                Dim d As String = "D"
                Dim e As String = "E"
                Dim f As String = "F"
                Dim g As String = "G"
                Dim h As String = "H"
                Dim i As String = "I"
                Dim j As String = "J"
                Dim k As String = "K"
                Dim l As String = "L"
                Dim m As String = "M"
                Dim n As String = "N"
                Dim o As String = "O"
                Dim p As String = "P"
                Dim q As String = "Q"

                workbook.LoadXlsx(arquivo, XlsxOptions.None)

                Dim ano, funcionario, parcela, idEvento, quantidade, valor, tipo, descricao, baseINSS, baseFGTS, baseIRPF, baseCalculo, tipoCalculo, processamento, baseNoite, salarioBase, anoMes As String

                For lin As Integer = 2 To workbook.Worksheets("DECIMO_TERCEIRO_DET").Rows.Count

                    ano = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(A & lin).Value
                    funcionario = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(B & lin).Value
                    parcela = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(c & lin).Value
                    idEvento = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(d & lin).Value
                    quantidade = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(e & lin).Value
                    valor = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(f & lin).Value
                    tipo = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(g & lin).Value
                    descricao = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(h & lin).Value
                    baseINSS = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(i & lin).Value
                    baseFGTS = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(j & lin).Value
                    baseIRPF = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(k & lin).Value
                    baseCalculo = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(l & lin).Value
                    tipoCalculo = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(m & lin).Value
                    processamento = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(n & lin).Value
                    baseNoite = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(o & lin).Value
                    salarioBase = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(p & lin).Value
                    anoMes = workbook.Worksheets("DECIMO_TERCEIRO_DET").Cells(q & lin).Value

                    ' The stop test uses the year in column A.
                    If ano = "" Then
                        Me.Enabled = True
                        fAguarde.Close()
                        Exit Sub
                    End If

                    salvarDecimoTerceiroDet(ano, funcionario, parcela, idEvento, quantidade, valor, tipo, descricao, baseINSS, baseFGTS, baseIRPF, baseCalculo, tipoCalculo, processamento, baseNoite, salarioBase, anoMes)

                Next
            End If

            Me.Enabled = True
            fAguarde.Close()

        Catch ex As Exception
            Me.Enabled = True
            fAguarde.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub

    Private Sub salvarDecimoTerceiroDet(ByVal ano As String, ByVal funcionario As String, ByVal parcela As String, ByVal idEvento As String, ByVal quantidade As String, ByVal valor As String, ByVal tipo As String, ByVal descricao As String, ByVal baseINSS As String, ByVal baseFGTS As String, ByVal baseIRPF As String, ByVal baseCalculo As String, ByVal tipoCalculo As String, ByVal processamento As String, ByVal baseNoite As String, ByVal salarioBase As String, ByVal anoMes As String)
        Dim sql As String


        sql = "insert into decimoterceiro_det set "
        sql = sql & "ano='" & ano & "',"
        sql = sql & "id_colaborador=" & funcionario & ","
        sql = sql & "parcela=" & parcela & ","
        sql = sql & "id_evento=" & idEvento & ","
        sql = sql & "quantidade=" & Replace(quantidade, ",", ".") & ","
        sql = sql & "valor=" & Replace(valor, ",", ".") & ","
        sql = sql & "tipo='" & tipo & "',"
        sql = sql & "descricao=@p0,"
        ' The INSS, FGTS and IRPF bases and the night-shift base are written as read, without the
        ' comma swap applied to quantidade, valor and salarioBase, so those cells must already
        ' hold whole numbers or dot decimals.
        sql = sql & "base_inss=" & baseINSS & ","
        sql = sql & "base_fgts=" & baseFGTS & ","
        sql = sql & "base_irpf=" & baseIRPF & ","
        sql = sql & "base_calculo='" & baseCalculo & "',"
        sql = sql & "tipo_calculo='" & tipoCalculo & "',"
        sql = sql & "tipo_processamento='" & processamento & "',"
        sql = sql & "base_adicional_noturno=" & baseNoite & ","
        sql = sql & "salarioBase=" & Replace(salarioBase, ",", ".") & ","
        sql = sql & "ano_mes=" & anoMes & " "

        If classMySQL.ExecutarParametros(sql, descricao) = False Then
            Exit Sub
        End If

    End Sub

End Class
