Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports ESocialSClientX

''' <summary>
''' eSocial: the month's events generated from the generation window (frmGeracaoArquivoESocial) and the event
''' monitor (FrmEsocialSimplificado). The lots go to the stand-in service (stubs/ESocialSClientX.vb), the
''' SOAP sender of S-1300 to the same service over HTTP on this machine.
''' </summary>
Public Class TestesESocial
    Implements IDisposable

    ''' <summary>
    ''' Shared, so every test instance uses one folder for the certificate file, the generated files
    ''' and the service's folder.
    ''' </summary>
    Private Shared ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), "folhaNET-esocial")
    ''' <summary>
    ''' Stays Nothing until the first constructor starts the service. xUnit creates a new instance
    ''' for each test, and later instances skip the one-time setup.
    ''' </summary>
    Private Shared endereco As String

    ' A self-signed test certificate (CN=folha.NET teste, password "senha") for the S-1300 signature.
    Private Const certificadoTeste As String = "MIIJWQIBAzCCCR8GCSqGSIb3DQEHAaCCCRAEggkMMIIJCDCCA78GCSqGSIb3DQEHBqCCA7AwggOsAgEAMIIDpQYJKoZIhvcNAQcBMBwGCiqGSIb3DQEMAQMwDgQItApXuqlJBOcCAggAgIIDeK/Qxw5MCqacUdzYPNVgaWEzDFbZbKiDsD2aUZm6m2aGSjRAa7lWwRTvTXrsXHg/zfv8TNJU/akls669xvoj6F94S3QSesUS0RqXo5wONeSGMzBn3hibXaH16iXKsLUFtAQYhlY3zPzOyHb9rVGYz/bHTAest01gNhzqc+E9oBqRpAVxJ7VPp39FeDhiB+jbTrjx3u3wblcA9MnOx3tsBl5uqW5kvDJBl2jq5jTQvNsJwiHDutRWLntEG7U4TjOS7PyFrCKOIObZcOQsrOwRF7O4IvL3VCGsvxa6TYOg3j9jBJGCLD5T7ttYv/sfi4DMZREJqwsQTY0ZDSCPKDwnUP+80CXwmw0XtTiJz5cineFBRsd6zddVdbDsYD5B4lGNSDBd8Op/0+RgaZ3miXNyZfSSwR+pttqP7rol7L//R0Bs0nZ2DHpNkGcBUBN0bdOfChNDkLvNpazXzrQDGel3V9teK0e6eybly1/q5HkjSmXZjCknhA1X1W25Nx+aKP48O70LBQzrLSopJWiWJnVv7RDGrLRvroCi9vwg7rp6udbEekvqmOKDbOdaaOBzVrqpahXVMMJCTPX4tasvCFHfDs1+ZAl/pEfsTXf48Fiby2xWlFMdOjU5ZKQtymHeOVTR0+rds/Z73ImBKM8J/G6GNnIn528bpqacUwMSIKeksph7UShHNdHda411ZGv1LIXn9tInoMWxYH1IELrsQWJ6fl1chu0kZtRz5lsaKlO4reYWOD0QLA+pVSTWQfTid3OjR/dezkfQEsuoMttspRVsSEkZdcIQqlHvC2CT0cQyo6q5Z8oh/SPdUfox+q9dSVnbi/fJotpaKpm0u4gJHtdiRugpTn+AfEb36b5QgmMLuhfvbCYN/yMdEoCMvikeVoi9cSgPb5mbhg0wI5CnL0QFO+KYxTPKvlBhqUSxdVhweBBbTovW2wTBNGJoYrACa58iXbEb65uE3IzUPGpin+2fwZkSDbQ4AnSqZORdgeGTacNthdPryNaAHasJOM/Dz3/5Dg2q3GxojDLnBf240E7OdgjqIKMuUESl6/SSph7koMZZHwgwoWFlNFgDjqEcdrRCbEE7x0I1Xil/Ax9lCvs/xWPIlVp8FidyViGh7Z5jpMoWSXBf3sUAJZy0WZlueipaxbQUP4IQHLEI6fQkOgJpOitbQesFTgo8uzCCBUEGCSqGSIb3DQEHAaCCBTIEggUuMIIFKjCCBSYGCyqGSIb3DQEMCgECoIIE7jCCBOowHAYKKoZIhvcNAQwBAzAOBAg09uEClPRc4QICCAAEggTIlQRRuE5+4QmrMUeSsx62swAdMEcHbHEOz0NEcN1p7KR3uz7ctSJuJppSQflokkuJt/5BZg99O8k15rPh/ced1gVDZ7cmYUXdvsCZZo9fjWrkjT+/P27RcHfnihAFlnQcb8QyUQyEsz/f/M04v8yIL2cjMPfGDmA4quYz1dOixUpxeLb1L9c+0zUpu5864v7OjjZ5r66aZxmN93dZygwAlRMTdAtWteX9f46M+AbBMuTUh7SVNgCg/vIdkxk2p4qST2grui/5kak6tdtk8SsxWqqfNdISs7xL9bKHKAPdsWW3YPgAXwEC7uePlWs8XeE91MxkhgK4MoGwODPsqVk51K8XrHdKxeYUNgkAdok3rUELUSHX80K9mm4YlqsZ9tGrv/jYRN5hH6aPPZ/HjgL0uM1LJ3P+pVvN1+VEkvpxn9ad5LqXSLFYEVJG9u9BSrTGgNUNBIKUEgVMVpZpt7tCOMmkoFfFYneiKbMKp8kavGPjROuapDrfkFhkkciQybCb+mnHP59gLbs8m10u0at7vUmV0ojTujOhNNsGSnCR/M5VytdV4AouL3pMYOFqXG/8h7jTlCr6ReWUNFWW8uOsyHxfW+5OdgIt3t7hAljyc1wlSOJWs2DVS9+WXwRj004vNtn+2oGsOfviWxVU7mLGmzjk55onp68E7DEKmQmUNa18XoeGZo9N4LYs0kishwYeDgKp/YqcSDWTc73BJsKbsOd1WLlbE6dl3QBCVNLuULvBLGDVwZ/RruD46qtvPAxLZvEOSnIYD9yva1qOr9GFHYlltaylyNDiaKkFowzGjtr6EPonp2fCpJP8E9YBqh4962T6sV2vX5nklRsfgiN0M0SA3h9NpAmcOj4lmZKGqSRDNcDMKQlJmDi0eM+rJ+WDzvuhf1vlVLqaSCPKhtDTO4Zg5vxJk5vqTIEsb5/Sa0XRw7iWBCri8wl7GeVhDWwky0KMURX9b7rrQjluu8xc3GvW2KPhYNigs1EFt5cAb52t9ypMUeQiYs+PHWkPzAaKkbUYrMXYtD8RzCVJGUGnw0l6XGkHmJJFmkDgXNHdaTQIb+FZp0ADRciKBjOI0pokjgaZgheNP7YVXeeC+otmvy3U9+7PQrY22dmuPvtBcErVssrOV3+MlIWaREpfq6pTtNbVK5DZ3X2mBIaFR60nqNB06m6Qp3jW++8fOLqUWJLG1VpD+vB0mvHEbWS6AJfmJAAQASbGYPD4b4R2ORVVhcBYgkMnveO9YKmoCMJ0SZ2NgXgX2hgZwmFer3LgNpbrgYG4CSnp53xn4HnCV0SMsJTsrWryv7r6OLzsy3MmXfDWZqdCnMoelT8KkbPHybxNB37/eIIQIheOM5ndniu+PLa0xoQtZ2Jievu07MOBCrrIoVXCFPMsDVzJkyKuMQ8L8zclMHx50ffUBO7h+qh4mwDzxBQex40GS76b1EFRd/AVZ0aC6570QXPUTmPGgEbvk46zwSLf8B+AzG2liYYWZPxcOUkseeT8yfhV2q0UI07F6l6Dh6ny694pEkcgbW7CgT98N9ngO58EAh7uwtvjd2FSAMQSeTdhlHAa0zx0v6ghOLi7SCFPxXWt9bTY+cidKpyZIhdYIKf9eRqHJcSoBGbgnYaScJukMSUwIwYJKoZIhvcNAQkVMRYEFB8LNo6Ua322XU2j6cYMLkXiqBr2MDEwITAJBgUrDgMCGgUABBS1/8/I6qlQM8LqyMczX2whF6G5mwQIfOXt8fuO68sCAggA"

    ''' <summary>
    ''' There are 29 table suffixes, in the same order as the generation window's items: item n is
    ''' codigos(n-1), so item 18 is "2210". Each suffix has an event table and a matching
    ''' _inconsistencias table.
    ''' </summary>
    Private Shared ReadOnly codigos() As String = {"1000", "1005", "1010", "1020", "1030", "1050", "1200", "1210", "1270", "1280", "1298", "1299", "1300",
        "2190", "2200", "2205", "2206", "2210", "2220", "2230", "2240", "2250", "2299", "2300", "2306", "2399", "3000", "5002", "5003"}

    ''' <summary>
    ''' The current month as yyyyMM, for example "202503". diaDoMes is the 5th of that month
    ''' ("2025-03-05"), so every seeded date falls in the month being generated.
    ''' </summary>
    Private ReadOnly mes As String = Format(Today, "yyyyMM")
    Private ReadOnly diaDoMes As String = Format(Today, "yyyy-MM-") & "05"

    Public Sub New()
        If endereco Is Nothing Then
            ' Port 0 makes the OS choose a free port. The listener is stopped before the service
            ' starts so that the service can bind that port.
            Dim livre As New TcpListener(IPAddress.Loopback, 0)
            livre.Start()
            endereco = "http://127.0.0.1:" & CType(livre.LocalEndpoint, IPEndPoint).Port & "/"
            livre.Stop()
            ServicoESocial.Pasta = Path.Combine(pasta, "servico")
            ServicoESocial.Iniciar(endereco)
            If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
            Directory.CreateDirectory(pasta)
            ' The decoded certificate is written as a .pfx file, and the configuracoes_esocial row
            ' below points to that path.
            File.WriteAllBytes(Path.Combine(pasta, "certificado.pfx"), Convert.FromBase64String(certificadoTeste))
        End If
        ' This runs before every test, so each one starts from the same seed whatever an earlier
        ' test changed.
        Limpar("empresa", "configuracoes_esocial", "eventosEsocial", "colaborador", "colaborador_filho", "cbo", "horario", "grupo", "sindicato",
               "tipoLogradouro", "deficiencia", "evento", "folha", "folha_det", "decimoterceiro", "decimoterceiro_det", "afastamento",
               "monitoramento_saude", "colaborador_agente_nocivo", "rescisao", "rescisao_det", "ferias")
        For Each codigo In codigos
            Limpar("arquivo_esocial_s_" & codigo, "arquivo_esocial_s_" & codigo & "_inconsistencias")
        Next
        ' The seed is one company with id 1 and a configuration row pointing at the local service
        ' address and the certificate. It also adds the lookup rows (CBO 10, horario 3, grupo 2,
        ' sindicato 5, evento 1) that the collaborators below refer to.
        Exec("INSERT INTO empresa (id, razao_social, cnpj, cnpj_formatado, nat_juridica, class_tributaria, ind_construtora, pequeno_porte, data_inclusao, " &
             "cnae, rat, fap, fpas, descricao_logradouro, numero, cep, id_municipio, descricao_estado) VALUES (1, 'Empresa Teste Ltda', '12345678000195', " &
             "'12.345.678/0001-95', '2062', '99', '0', '0', '2020-01-15', '6201501', '1', '1', '515', 'Rua A', '100', '01001000', '3550308', 'SP')",
             "INSERT INTO configuracoes_esocial (ambiente, prefixo, certificado, senha_certificado, endereco_envio) VALUES ('2 - Produção restrita', '1', '" &
             Path.Combine(pasta, "certificado.pfx") & "', 'senha', '" & endereco & "')",
             "INSERT INTO tipoLogradouro (id, sigla, descricao) VALUES (1, 'R', 'Rua')", "INSERT INTO deficiencia (id, descricao) VALUES (1, 'Nenhuma')",
             "INSERT INTO cbo (id, cbo, descricao, iniValid) VALUES (10, '212405', 'Analista de sistemas', '2020-01')", "INSERT INTO horario (id, descricao, hora1, hora2, hora3, hora4) VALUES (3, 'Comercial', '08:00', '12:00', '13:00', '17:00')",
             "INSERT INTO grupo (id, descricao, id_horario) VALUES (2, 'Administrativo', 3)", "INSERT INTO sindicato (id, cnpj, vlrContribSind) VALUES (5, '11222333000181', 150)",
             "INSERT INTO evento (id, descricao, tipo, codigo_tabela03, data_inclusao) VALUES (1, 'SALARIO', 'P', '1000', '2020-01-01')")
        ' Collaborators 7 and 8 differ in ColaboradorSemVinculo (1 only for 8) and id_categoria
        ' (701 for 8, 101 for 7). Each CPF ends in the id, so 7 gives '123.456.789-07', which
        ' appears digits-only as 12345678907 in the expectations.
        For Each c In {7, 8}
            Exec("INSERT INTO colaborador (id, nome, cpf, pis_pasep, sexo, id_raca, estado_civil, id_grau_instrucao, data_nascimento, id_nacionalidade, " &
                 "codTipoLogradouro, logradouro, numero, complemento, bairro, cep, id_municipio, id_estado, data_admissao, data_demissao, dtAlteracao, " &
                 "CodTipoAdmissao, salario_base, horas_mes, CodRegimeJornada, CodTempoParcial, CodTipoJornada, id_sindicato, id_cbo, descricao_cbo, id_grupo, " &
                 "nome_mae, nome_pai, id_deficiencia, descricao_departamento, ColaboradorSemVinculo, id_categoria, id_contrato) VALUES (" & c & ", " &
                 "'Maria " & c & "', '123.456.789-0" & c & "', '1234567890" & c & "', 'F', 1, 1, 9, '1990-05-20', 105, 1, 'Rua das Flores', '10', 'Ap 1', " &
                 "'Centro', '01001-000', '3550308', 35, '" & diaDoMes & "', '" & diaDoMes & "', '" & diaDoMes & "', 1, 3000, 220, 1, 0, 2, 5, 10, " &
                 "'Analista de sistemas', 2, 'Ana', 'José', 1, 'TI', " & IIf(c = 8, 1, 0) & ", " & IIf(c = 8, 701, 101) & ", 7)")
        Next
        ' Collaborator 7 gets a 3000 salary line with base_inss 1, IRPF of 100, FGTS of 240 and a
        ' 1500 first thirteenth-salary parcel. Afastamento id 4 is an accident at '1030'. Both
        ' collaborators get a termination with 500 of SALDO SALARIO. The theory's expected values
        ' such as 3000.00, 100,00 and 500.00 come from these rows.
        Exec("INSERT INTO colaborador_filho (id_colaborador, tpDep, nome, data_nascimento, cpf, depIRRF, depSF, deficiente) VALUES (7, '1', 'João', '2015-03-03', '98765432100', 'S', 'S', 0)",
             "INSERT INTO folha (id_colaborador, ano_mes, cpf, dtPagto) VALUES (7, '" & mes & "', '12345678907', '" & diaDoMes & "')",
             "INSERT INTO folha_det (id_colaborador, ano_mes, id_evento, descricao, quantidade, valor, tipo, dtPagto, base_inss) VALUES " &
             "(7, '" & mes & "', 1, 'SALARIO', 30, 3000, 'P', '" & diaDoMes & "', 1), (7, '" & mes & "', 50, 'IRPF', 7.5, 100, 'D', '" & diaDoMes & "', 0), " &
             "(7, '" & mes & "', 60, 'FGTS', 8, 240, 'D', '" & diaDoMes & "', 0)",
             "INSERT INTO decimoterceiro (id_colaborador, ano, parcela, cpf, dtPagto) VALUES (7, '" & Year(Today) & "', 1, '12345678907', '" & diaDoMes & "')",
             "INSERT INTO decimoterceiro_det (id_colaborador, ano, ano_mes, parcela, id_evento, descricao, quantidade, valor, tipo, dtPagto) VALUES " &
             "(7, '" & Year(Today) & "', '" & mes & "', 1, 1, 'SALARIO', 30, 1500, 'P', '" & diaDoMes & "'), (7, '" & Year(Today) & "', '" & mes & "', 1, 50, 'IRPF', 7.5, 50, 'D', '" & diaDoMes & "')",
             "INSERT INTO afastamento (id, id_colaborador, dataAfastamento, dataRetorno, id_motivo, observacao, data_acidente, codigo_tipoAcidente, hora_acidente, " &
             "hora_trabalhadas, codigo_tipoCat, houve_obito, comunicado_policial, codigo_geradoraAcidente, codigo_iniciativaCat, codigo_localAcidente, codigo_parteAtingida, " &
             "codigo_lateralidadeAtingida, codigo_agenteCausadoro, medico, crm, descricao_uf_crm, data_atendimento, horario_atendimento, indicador_internacao, " &
             "duracao_tratamento, indicador_afastamento, id_cid) VALUES (4, 7, '" & diaDoMes & "', '" & diaDoMes & "', 1, 'Queda', '" & diaDoMes & "', '1', '1030', " &
             "'0200', '1', 0, 0, '1', '1', '1', '753030000', '1', '302010300', 'Dr. House', '12345', 'SP', '" & diaDoMes & "', '" & diaDoMes & " 11:00:00', 'N', '5', 'S', 62)",
             "INSERT INTO monitoramento_saude (id, id_colaborador, tpExameOcup, dtAso, resAso, dtExame, procRealizado, obsProc, ordExame, indResult, nmMed, nrCRM, ufCRM) " &
             "VALUES (6, 7, '0', '" & diaDoMes & "', '1', '" & diaDoMes & "', '295', '', '1', '1', 'Dr. House', '12345', 'SP')",
             "INSERT INTO colaborador_agente_nocivo (id_colaborador, dtIniCondicao, dscAtivDes, codAgNoc, dscAgNoc, utilizEPC, eficEpc, utilizEPI, doc_aval_epi, " &
             "cpfRespFormatado, ideOC, nrOC, ufoc) VALUES (7, '" & diaDoMes & "', 'Digitação', '09.01.001', 'Ausência de agente', '0', 'N', '0', 'CA 123', '98765432100', '1', '12345', 35)",
             "INSERT INTO rescisao (id_colaborador, data_admissao, data_demissao, mtvDeslig, id_aviso) VALUES (7, '2020-02-01', '" & diaDoMes & "', '02', 1), (8, '2020-02-01', '" & diaDoMes & "', '02', 1)",
             "INSERT INTO rescisao_det (id_colaborador, ano_mes, id_evento, descricao, quantidade, valor, tipo, dtPagto) VALUES " &
             "(7, '" & mes & "', 1, 'SALDO SALARIO', 5, 500, 'P', '" & diaDoMes & "'), (8, '" & mes & "', 1, 'SALDO SALARIO', 5, 500, 'P', '" & diaDoMes & "')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied into a list first, because closing a form removes it from that
        ' collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        If Directory.Exists(Path.Combine(Application.StartupPath, "ArquivosGerados")) Then Directory.Delete(Path.Combine(Application.StartupPath, "ArquivosGerados"), True)
    End Sub

    ''' <summary>Chooses the item of the generation window and presses Gerar; answers its messages.</summary>
    Private Function Gerar(ByVal item As Integer, Optional ByVal preparar As Action(Of frmGeracaoArquivoESocial) = Nothing) As List(Of String)
        ' Dialogos is given DialogResult.OK, and its collected Mensagens are what Gerar returns
        ' for use in assertions.
        Using d As New Dialogos(DialogResult.OK), frm As New frmGeracaoArquivoESocial
            ' The output folder is set before Show. The preparar callback can still replace it, as
            ' the apostrophe test does.
            frm.Diretorio = Path.Combine(pasta, "ArquivosGerados")
            frm.Show()
            ' item is 1-based and the combo is 0-based, so item 1 selects index 0, which is
            ' S-1000.
            frm.cmbTiposArquivos.SelectedIndex = item - 1
            ' The callback runs after the event type is chosen and before Gerar is pressed, so the
            ' options it sets apply to that type.
            If preparar IsNot Nothing Then preparar(frm)
            frm.btGerar.PerformClick()
            Return d.Mensagens
        End Using
    End Function

    ''' <summary>
    ''' Each row gives the combo item, the event code and one line expected in the generated TX2.
    ''' Item 18 appears several times so that separate S-2210 tags are each checked.
    ''' </summary>
    <Theory>
    <InlineData(1, "1000", "nrInsc_9=12345678000195")>
    <InlineData(2, "1005", "cnaePrep_18=6201501")>
    <InlineData(3, "1010", "dscRubr_18=SALARIO")>
    <InlineData(4, "1020", "fpas_21=515")>
    <InlineData(5, "1030", "nmCargo_16=Analista de sistemas")>
    <InlineData(6, "1050", "hrEntr_16=0800")>
    <InlineData(7, "1200", "vrRubr_51=3000.00")>
    <InlineData(8, "1210", "cpfBenef_15=12345678907")>
    <InlineData(9, "1270", "vrBcCp00_18=3000.00")>
    <InlineData(10, "1280", "nrInsc_13=12345678000195")>
    <InlineData(11, "1298", "nrInsc_11=12345678000195")>
    <InlineData(12, "1299", "evtRemun_18=N")>
    <InlineData(13, "1300", "<cnpjSindic>11222333000181</cnpjSindic>")>
    <InlineData(14, "2190", "cpfTrab_11=12345678907")>
    <InlineData(15, "2200", "nmDep_93=João")>
    <InlineData(16, "2205", "dscLograd_31=Rua das Flores")>
    <InlineData(17, "2206", "cnpjSindCategProf_26=11222333000181")>
    <InlineData(18, "2210", "<hrAcid>1030</hrAcid>")>
    <InlineData(18, "2210", "<codMunic>3550308</codMunic>")>
    <InlineData(18, "2210", "<tpLograd></tpLograd>")>
    <InlineData(18, "2210", "<dscLesao></dscLesao>")>
    <InlineData(18, "2210", "<hrAtendimento>1100</hrAtendimento>")>
    <InlineData(19, "2220", "<nmMed>Dr. House</nmMed>")>
    <InlineData(20, "2230", "codMotAfast_19=01")>
    <InlineData(21, "2240", "docAval_110=CA 123")>
    <InlineData(22, "2250", "cpfTrab_13=12345678907")>
    <InlineData(23, "2299", "vrRubr_128=500.00")>
    <InlineData(24, "2300", "nmTrab_15=Maria 7")>
    <InlineData(25, "2306", "cpfTrab_13=12345678908")>
    <InlineData(26, "2399", "cpfTrab_13=12345678908")>
    <InlineData(27, "3000", "tpEvento_11=S-2206")>
    <InlineData(28, "5002", "valor=100,00")>
    <InlineData(29, "5003", "remFGTS=3000,00")>
    Public Sub GeraOsEventosDoMesDoTipoEscolhido(ByVal item As Integer, ByVal codigo As String, ByVal campo As String)
        If codigo = "2250" Then
            ' S-2250 generation needs an already-sent event row for collaborator 7 whose
            ' Observacao holds the date as dd/MM/yyyy, for example "05/03/2025". With an empty
            ' Observacao the message in AvisoPrevioSemDataNaoEEnviado appears instead.
            Exec("INSERT INTO eventosEsocial (id, evento, status, identificador, evento_arquivo_esocial, Observacao) VALUES (90, 'S-2250 - Aviso Prévio', 'Enviado', '7', '2250', '" & Format(CDate(diaDoMes), "dd/MM/yyyy") & "')")
        End If
        Dim mensagens = Gerar(item, Sub(frm)
                                        ' For S-3000 the window must be set to non-periodic, with
                                        ' a file type chosen and a receipt protocol typed in
                                        ' before Gerar is pressed.
                                        If codigo = "3000" Then
                                            frm.rbNaoPeriodicoS3000.Checked = True
                                            frm.cmbArquivosS3000.SelectedIndex = 3
                                            frm.txtProtocoloS3000.Text = "1.2.0000000000000000001"
                                        End If
                                    End Sub)
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(classMySQL.Consultar("SELECT * FROM arquivo_esocial_s_" & codigo, rs))
        ' If nothing was generated, the failure text lists the dialog messages joined by " | ",
        ' which shows why.
        Assert.True(rs.RecordCount > 0, String.Join(" | ", mensagens))
        ' "201" is the generation code of a successful run. The unreachable-service test expects
        ' "500" instead.
        Assert.Equal("201", rs.Fields("codigo_geracao").Value)
        Dim arquivo As String = rs.Fields("diretorio_geracao").Value
        Assert.True(File.Exists(arquivo))
        ' The TX2 file lies next to the XML, and its path is derived by replacing "_as.XML" with
        ' ".TX2", for example "..._as.XML" becomes "....TX2".
        Dim tx2 As String = File.ReadAllText(Replace(arquivo, "_as.XML", ".TX2"))
        Assert.Contains(campo, tx2)
    End Sub

    ''' <summary>
    ''' An employer whose legal nature is in the list of the natures that send the CNPJ root, but not first in it,
    ''' sends the eight-digit root as nrInsc; one with no legal nature sends the whole CNPJ.
    ''' </summary>
    <Theory>
    <InlineData(1, "1000", "104-0", "nrInsc_9=12345678")>
    <InlineData(2, "1005", "1040", "nrInsc_9=12345678")>
    <InlineData(3, "1010", "1040", "nrInsc_9=12345678")>
    <InlineData(4, "1020", "1040", "nrInsc_9=12345678")>
    <InlineData(5, "1030", "1040", "nrInsc_9=12345678")>
    <InlineData(8, "1210", "1040", "nrInsc_13=12345678")>
    <InlineData(10, "1280", "1040", "nrInsc_13=12345678")>
    <InlineData(11, "1298", "1040", "nrInsc_11=12345678")>
    <InlineData(12, "1299", "1040", "nrInsc_11=12345678")>
    <InlineData(14, "2190", "1040", "nrInsc_9=12345678")>
    <InlineData(15, "2200", "1040", "nrInsc_11=12345678")>
    <InlineData(17, "2206", "1040", "nrInsc_11=12345678")>
    <InlineData(20, "2230", "104-0", "nrInsc_11=12345678")>
    <InlineData(23, "2299", "104-0", "nrInsc_11=12345678")>
    <InlineData(24, "2300", "104-0", "nrInsc_11=12345678")>
    <InlineData(25, "2306", "104-0", "nrInsc_11=12345678")>
    <InlineData(26, "2399", "", "nrInsc_11=12345678000195")>
    <InlineData(28, "5002", "104-0", "nrInsc=12345678")>
    Public Sub NaturezaDaListaEnviaARaizDoCnpj(ByVal item As Integer, ByVal codigo As String, ByVal natureza As String, ByVal campo As String)
        ' Both the hyphenated "104-0" and the plain "1040" are expected to send the eight-digit
        ' root. An empty nature sends all 14 digits.
        Exec("UPDATE empresa SET nat_juridica = '" & natureza & "'")
        Gerar(item)
        ' Splitting on CR and LF yields whole lines, with empty entries between them. Contains on
        ' that array needs an exact line, so "nrInsc_9=12345678" does not match
        ' "nrInsc_9=12345678000195".
        Assert.Contains(campo, ArquivoGerado(codigo).Split(vbCrLf.ToCharArray))
    End Sub

    <Fact>
    Public Sub S1000TrazIndDesFolhaUmaSoVez()
        Gerar(1)
        ' Single with a predicate fails on both zero and two lines starting with indDesFolha_20=.
        Assert.Single(ArquivoGerado("1000").Split(vbCrLf.ToCharArray), Function(l) l.StartsWith("indDesFolha_20="))
    End Sub

    ''' <summary>The payroll's advance goes out in its own payment only, not also in the payroll's.</summary>
    <Fact>
    Public Sub S1210PagaOAdiantamentoUmaSoVez()
        ' This adds a 1000 advance as event 2 to collaborator 7's payroll. The payment file must
        ' then hold one vrLiq of 3000,00 and a separate one of 1000,00.
        Exec("INSERT INTO folha_det (id_colaborador, ano_mes, id_evento, descricao, quantidade, valor, tipo, dtPagto, base_inss) VALUES " &
             "(7, '" & mes & "', 2, 'ADIANTAMENTO SALARIAL', 1, 1000, 'P', '" & diaDoMes & "', 0)")
        Gerar(8)
        Dim tx2 = ArquivoGerado("1210")
        ' Appending vbCrLf makes the value end the line, so a longer number starting with the same
        ' digits would not pass.
        Assert.Contains("vrLiq_24=3000,00" & vbCrLf, tx2)
        Assert.Contains("vrLiq_24=1000,00" & vbCrLf, tx2)
    End Sub

    ''' <summary>Queues an event as the program does: PendenteEnvio, the record's id as identificador.</summary>
    Private Sub Enfileirar(ByVal id As Integer, ByVal evento As String, ByVal identificador As String)
        ' The row is dated NOW(), which is why the period filter test can exclude it by choosing
        ' days after today. pkey is "P" followed by the id.
        Exec("INSERT INTO eventosEsocial (id, evento, status, data, id_empresa, pkey, identificador) VALUES (" & id & ", '" & evento & "', '" &
             ModPrincipal.eSocialPendenteEnvio & "', NOW(), 1, 'P" & id & "', '" & identificador & "')")
    End Sub

    Private Function Monitor() As FrmEsocialSimplificado
        Dim frm As New FrmEsocialSimplificado
        ' The form is shown so that its load code fills lvEventos.
        frm.Show()
        Return frm
    End Function

    Private Function Linha(ByVal monitor As FrmEsocialSimplificado, ByVal id As Integer) As ListViewItem
        ' Rows are found by the id formatted to five digits (1 becomes "00001"). If no row has
        ' that text, the result is Nothing.
        Return monitor.lvEventos.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = Format(id, "00000"))
    End Function

    ''' <summary>Selects the monitor's row of the event and chooses the menu item, answering its questions.</summary>
    Private Function Escolher(ByVal monitor As FrmEsocialSimplificado, ByVal id As Integer, ByVal menu As MenuItem) As List(Of String)
        Linha(monitor, id).Selected = True
        ' DialogResult.Yes answers the confirmation questions that the menu actions ask.
        Using d As New Dialogos(DialogResult.Yes)
            menu.PerformClick()
            Return d.Mensagens
        End Using
    End Function

    ''' <summary>Sends the queued event and fetches its lot's result; gives the receipt number.</summary>
    Private Function Autorizar(ByVal monitor As FrmEsocialSimplificado, ByVal id As Integer) As String
        ' Send, refresh, then query the lot. The monitor test shows the row's lot column (12) is
        ' only filled after btAtualizar, so the refresh comes before mnRetorno. Column 16 holds
        ' the receipt.
        Escolher(monitor, id, monitor.mnEnviar)
        monitor.btAtualizar.PerformClick()
        Escolher(monitor, id, monitor.mnRetorno)
        Return Linha(monitor, id).SubItems(16).Text
    End Function

    Private Function ArquivoGerado(ByVal codigo As String) As String
        ' This takes the most recently generated file of that event (highest id) and reads its
        ' TX2.
        Return File.ReadAllText(Replace(Valor("SELECT diretorio_geracao FROM arquivo_esocial_s_" & codigo & " ORDER BY id DESC LIMIT 1"), "_as.XML", ".TX2"))
    End Function

    <Fact>
    Public Sub MonitorMostraAPendenciaEnviaEConsultaOLote()
        Enfileirar(1, "S-2206 - Alteração de Contrato de Trabalho", "7")
        Dim frm = Monitor()
        ' Column 3 is the displayed status. It goes from Aguardando envio, to the
        ' waiting-for-processing text after send and refresh, to Autorizado after the lot query.
        Assert.Equal("Aguardando envio", Linha(frm, 1).SubItems(3).Text)

        Escolher(frm, 1, frm.mnEnviar)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE id = 1"))
        frm.btAtualizar.PerformClick()
        Assert.Equal("Enviado - Aguardando processamento", Linha(frm, 1).SubItems(3).Text)
        Assert.Equal(Valor("SELECT id_lote FROM arquivo_esocial_s_2206 ORDER BY id DESC LIMIT 1"), Linha(frm, 1).SubItems(12).Text)

        Escolher(frm, 1, frm.mnRetorno)
        Assert.Equal("Autorizado", Linha(frm, 1).SubItems(3).Text)
        Assert.Equal("AUTORIZADO", Valor("SELECT status FROM eventosEsocial WHERE id = 1"))
        Dim recibo As String = Linha(frm, 1).SubItems(16).Text
        Assert.StartsWith("1.2.", recibo)
        Assert.Equal(recibo, Valor("SELECT recibo FROM eventosEsocial WHERE id = 1"))
        ' Querying an already authorized event again gives exactly one message, containing
        ' "Registro já processado.".
        Assert.Contains("Registro já processado.", Escolher(frm, 1, frm.mnRetorno).Single())
    End Sub

    <Fact>
    Public Sub RetificaUmEventoAutorizado()
        Enfileirar(1, "S-2206 - Alteração de Contrato de Trabalho", "7")
        Dim frm = Monitor()
        Dim recibo = Autorizar(frm, 1)

        ' The correction is recorded as a new event named after the receipt, and a second S-2206
        ' file is generated carrying indRetif 2 and the original receipt.
        Escolher(frm, 1, frm.mnRetificacao)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE evento = 'S-2206 - Retificação de Eventos - " & recibo & ".'"))
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM arquivo_esocial_s_2206")))
        Dim tx2 = ArquivoGerado("2206")
        Assert.Contains("indRetif_4=2", tx2)
        Assert.Contains("nrRecibo_5=" & recibo, tx2)
    End Sub


    <Fact>
    Public Sub S5002LevaOReciboInteiroDoPagamento()
        Enfileirar(1, "S-1210 - Pagamentos de Rendimentos do Trabalho", "7")
        Dim frm = Monitor()
        Dim recibo = Autorizar(frm, 1)
        Enfileirar(2, "S-5002 - Imposto de Renda Retido na Fonte", "7")
        ' This links event 2 to the newest S-1210 file, so the S-5002 sent for it carries that
        ' payment's receipt as nrRecArqBase.
        Exec("UPDATE eventosEsocial SET id_arquivo_esocial = (SELECT MAX(id) FROM arquivo_esocial_s_1210) WHERE id = 2")
        frm.lvEventos.Items.Add("00002")   ' the list shows no pending event that has a file id

        Escolher(frm, 2, frm.mnEnviar)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE id = 2"))
        Assert.Contains("nrRecArqBase=" & recibo & vbCrLf, ArquivoGerado("5002"))
    End Sub
    <Fact>
    Public Sub ExcluiUmEventoAutorizadoPeloS3000()
        Enfileirar(1, "S-2206 - Alteração de Contrato de Trabalho", "7")
        Dim frm = Monitor()
        Dim recibo = Autorizar(frm, 1)

        ' The exclusion S-3000 stores the excluded event's receipt in id_lote_exclusao. Its TX2
        ' names S-2206, the receipt and collaborator 7's CPF.
        Escolher(frm, 1, frm.mnEnviarExclusao)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE evento_exclusao = '2206'"))
        Assert.Equal(recibo, Valor("SELECT id_lote_exclusao FROM arquivo_esocial_s_3000"))
        Dim tx2 = ArquivoGerado("3000")
        Assert.Contains("tpEvento_11=S-2206", tx2)
        Assert.Contains("nrRecEvt_12=" & recibo, tx2)
        Assert.Contains("cpfTrab_14=12345678907", tx2)
        frm.btAtualizar.PerformClick()
        ' After a refresh the monitor lists a row whose type column starts with S-3000.
        Assert.Contains(frm.lvEventos.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text.StartsWith("S-3000"))
    End Sub

    <Fact>
    Public Sub ExcluiPeloS3000UmEventoDeTabelaSemExclusaoPropria()
        ' Identificador "10" is the CBO row seeded with id 10.
        Enfileirar(1, "S-1030 - Tabela de Cargos/Empregos Públicos.", "10")
        Dim frm = Monitor()
        Escolher(frm, 1, frm.mnEnviar)
        Assert.Equal("Enviado - Aguardando processamento", Linha(frm, 1).SubItems(3).Text)
        Autorizar(frm, 1)

        ' Correction and own-layout exclusion are both refused for S-1030 with one message each.
        ' The count of two rows below shows neither refusal queued anything, and only the S-3000
        ' was added.
        Assert.Contains("não está autorizado a utilizar este layout", Escolher(frm, 1, frm.mnRetificacao).Single())
        Assert.Contains("utilize o evento S-3000", Escolher(frm, 1, frm.mnEnviarExclusaoEvento).Single())
        Escolher(frm, 1, frm.mnEnviarExclusao)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE evento_exclusao = '1030'"))
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial")))
        Assert.Contains("tpEvento_11=S-1030", ArquivoGerado("3000"))
    End Sub

    <Fact>
    Public Sub ExcluiUmEventoDeTabelaPeloSeuLayout()
        Enfileirar(1, "S-1000 - Informações do Empregador", "1")
        Dim frm = Monitor()
        Dim recibo = Autorizar(frm, 1)

        ' S-1000 is excluded through its own layout. The event is named with the receipt, and the
        ' generated TX2 begins with EXCLUIRS1000.
        Escolher(frm, 1, frm.mnEnviarExclusaoEvento)
        Assert.Equal("Enviado", Valor("SELECT status FROM eventosEsocial WHERE evento = 'S-1000 - Exclusão de Eventos - " & recibo & ".'"))
        Assert.StartsWith("EXCLUIRS1000", ArquivoGerado("1000"))
    End Sub

    <Fact>
    Public Sub MonitorFiltraPorTipoOrdenaEMostraOsMotivosDaRejeicao()
        Enfileirar(1, "S-1000 - Informações do Empregador", "1")
        Enfileirar(2, "S-2206 - Alteração de Contrato de Trabalho", "7")
        ' This seeds a rejected lot: file 40 with return 407, one inconsistency tied by id_lote
        ' 'L40', and event 2 linked to file 40 so the monitor can show both.
        Exec("INSERT INTO arquivo_esocial_s_2206 (id, matricula, codigo_geracao, codigo_retorno, descricao_retorno, id_lote, data_geracao) VALUES (40, '7', '201', '407', 'Rejeitado no processamento', 'L40', '2024-03-05 15:30:00')",
             "INSERT INTO arquivo_esocial_s_2206_inconsistencias (ocorrencia_codigo, ocorrencia_descricao, id_lote) VALUES ('1234', 'CPF inválido.', 'L40')",
             "UPDATE eventosEsocial SET id_arquivo_esocial = 40, evento_arquivo_esocial = '2206' WHERE id = 2")
        Dim frm = Monitor()
        ' At first the rows are listed by id descending. After mnInverterMarcacao they are
        ' ascending.
        Assert.Equal({"00002", "00001"}, frm.lvEventos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal("Rejeitado no processamento", Linha(frm, 2).SubItems(3).Text)

        Linha(frm, 2).Selected = True
        ' Selecting the rejected row fills lvInconsistencias with the lot's single inconsistency,
        ' whose description is in column 2.
        Assert.Equal("CPF inválido.", frm.lvInconsistencias.Items.Cast(Of ListViewItem).Single().SubItems(2).Text)

        frm.mnInverterMarcacao.PerformClick()
        Assert.Equal({"00001", "00002"}, frm.lvEventos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        ' Unchecking a type in lvTipo takes effect only after btAtualizar. With both types
        ' unchecked, the list is empty.
        frm.lvTipo.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("S-1000")).Checked = False
        frm.btAtualizar.PerformClick()
        Assert.Equal({"00002"}, frm.lvEventos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        frm.lvTipo.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("S-2206")).Checked = False
        frm.btAtualizar.PerformClick()
        Assert.Empty(frm.lvEventos.Items)

        frm.lvTipo.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("S-2206")).Checked = True
        ' Only the rejected transmission status stays checked, so event 1, which is still pending,
        ' is hidden. The date column shows data_geracao as dd/MM/yyyy HH:mm:ss.
        For Each i As ListViewItem In frm.lvTransmissao.Items
            i.Checked = (i.Text = "Rejeitado no processamento")
        Next
        frm.btAtualizar.PerformClick()
        Assert.Equal({"00002"}, frm.lvEventos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal("05/03/2024 15:30:00", Linha(frm, 2).SubItems(4).Text)

        ' With cbMarcarTodosTipo unchecked, both events come back even though the transmission
        ' list still has only the rejected status checked.
        frm.cbMarcarTodosTipo.Checked = False
        frm.btAtualizar.PerformClick()
        Assert.Equal(2, frm.lvEventos.Items.Count)
    End Sub

    <Fact>
    Public Sub FiltroDoMonitorPorPeriodoETexto()
        Enfileirar(1, "S-1000 - Informações do Empregador", "1")
        Enfileirar(2, "S-2206 - Alteração de Contrato de Trabalho", "7")
        Dim frm = Monitor()
        frm.mnMaisOpcoes.PerformClick()
        ' The filter window is opened as a form owned by the monitor, which is how it is found
        ' here.
        Dim filtro = frm.OwnedForms.OfType(Of FrmFiltroeSocial).Single()

        ' The lower-case "s-2206" still selects event 2, so the text filter is expected to ignore
        ' case.
        filtro.txtTexto.Text = "s-2206"
        filtro.btFiltrar.PerformClick()
        Assert.Equal({"00002"}, frm.lvEventos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        filtro.txtTexto.Text = ""
        ' A period from tomorrow to the day after excludes both events, which are dated today.
        filtro.dtInicial.Value = Today.AddDays(1)
        filtro.dtFinal.Value = Today.AddDays(2)
        filtro.btFiltrar.PerformClick()
        Assert.Empty(frm.lvEventos.Items)
    End Sub

    <Fact>
    Public Sub MostraOInicioDoTrabalhadorSemVinculo()
        Exec("INSERT INTO arquivo_esocial_s_2300 (id, matricula, data_inicio) VALUES (1, '8', '" & diaDoMes & "')")
        ' MostrarEvento2300 must return True for file 1 with only matricula and start date set.
        Assert.True(Monitor().MostrarEvento2300(1))
    End Sub

    <Fact>
    Public Sub MostraODesligamento()
        Exec("INSERT INTO arquivo_esocial_s_2299 (id, matricula, data_desligamento) VALUES (1, '7', '" & diaDoMes & "')",
             "UPDATE rescisao_det d INNER JOIN rescisao r ON r.id_colaborador = d.id_colaborador SET d.id_rescisao = r.id")
        Assert.True(Monitor().MostrarEvento2299(1))
    End Sub

    <Fact>
    Public Sub MostraAAlteracaoDoContrato()
        ' REPLACE is used because the constructor does not clear tipojornada, and a plain INSERT
        ' of id 1 could collide with an existing row.
        Exec("REPLACE INTO tipojornada (id, descricao) VALUES (1, 'Jornada padrão')",
             "INSERT INTO arquivo_esocial_s_2206 (id, matricula, data_alteracao) VALUES (1, '7', '" & diaDoMes & "')")
        Assert.True(Monitor().MostrarEvento2206(1))
    End Sub

    <Fact>
    Public Sub EnviaTodasAsPendencias()
        Enfileirar(1, "S-1030 - Tabela de Cargos/Empregos Públicos.", "10")
        Enfileirar(2, "S-2206 - Alteração de Contrato de Trabalho", "7")
        Dim frm = Monitor()
        Using envio As New FrmArquivoEsocial, d As New Dialogos(DialogResult.OK)
            envio.Show(frm)
            ' The sending window lists both pending events. After btEnviar its list is empty, and
            ' both rows are Enviado in the table and in the monitor.
            Assert.Equal(2, envio.lvPendencias.Items.Count)
            envio.btEnviar.PerformClick()
            Assert.Empty(envio.lvPendencias.Items)
        End Using
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE status = 'Enviado'")))
        Assert.Equal("Enviado - Aguardando processamento", Linha(frm, 1).SubItems(3).Text)
        Assert.Equal("Enviado - Aguardando processamento", Linha(frm, 2).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub ConfiguracoesSalvasSaoAsQueOsGeradoresUsam()
        ' With the configuration table empty, the form saves the first row itself. Saving twice
        ' must leave one row holding the second prefix.
        Limpar("configuracoes_esocial")
        Dim frm = Monitor()
        frm.btConfiguracoes.PerformClick()
        Dim config = frm.OwnedForms.OfType(Of FrmConfiguracoeseSocial).Single()
        config.cmbAmbiente.SelectedIndex = 0
        config.txtPrefixo.Text = "7"
        Using New Dialogos(DialogResult.OK)
            config.btSalvar.PerformClick()
            config.txtPrefixo.Text = "8"
            config.btSalvar.PerformClick()
        End Using
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM configuracoes_esocial")))
        Using outra As New FrmConfiguracoeseSocial
            outra.Show()
            ' Index 0 of cmbAmbiente is "1 - Produção". A freshly opened form must read back both
            ' saved values.
            Assert.Equal("1 - Produção", outra.cmbAmbiente.Text)
            Assert.Equal("8", outra.txtPrefixo.Text)
        End Using

        Gerar(1)
        Dim tx2 = File.ReadAllText(Replace(Valor("SELECT diretorio_geracao FROM arquivo_esocial_s_1000"), "_as.XML", ".TX2"))
        ' The generated S-1000 uses the saved environment as tpAmb and the saved prefix as
        ' verProc.
        Assert.Contains("tpAmb_4=1", tx2)
        Assert.Contains("verProc_6=8", tx2)
    End Sub

    ''' <summary>
    ''' The lot query of S-1020, S-2210 and S-5003 must look at the event's own table (the server's query log
    ''' shows which), and S-5003 links the queued row to its own table.
    ''' </summary>
    <Theory>
    <InlineData(4, "1020")>
    <InlineData(18, "2210")>
    <InlineData(29, "5003")>
    Public Sub ConsultaDoLoteELigacaoUsamOCodigoDoEvento(ByVal item As Integer, ByVal codigo As String)
        ' The queued row has an empty pkey and only the event code, so the link written into
        ' evento_arquivo_esocial can be checked afterwards.
        Exec("INSERT INTO eventosEsocial (id, evento, status, pkey) VALUES (3, 'S-" & codigo & "', 'PendenteEnvio', '')")
        ' NOW(6) keeps microseconds, so only log rows from this generation are counted below.
        Dim inicio = Valor("SELECT NOW(6)")
        Exec("SET GLOBAL log_output = 'TABLE'", "SET GLOBAL general_log = 'ON'")
        Try
            Gerar(item)
        Finally
            ' The general log is a server-wide setting, so Finally turns it off even if generation
            ' throws.
            Exec("SET GLOBAL general_log = 'OFF'")
        End Try
        ' Counts logged statements of the form "Update arquivo_esocial_s_<table> SET
        ' protocolo_retorno..." made since inicio.
        Dim consultas = Function(tabela As String) CLng(Valor("SELECT COUNT(*) FROM mysql.general_log WHERE event_time >= '" & Format(inicio, "yyyy-MM-dd HH:mm:ss.ffffff") &
                                                              "' AND argument LIKE 'Update arquivo_esocial_s_" & tabela & " SET protocolo_retorno%'"))
        Assert.Equal(1L, consultas(codigo))
        ' None of these updates may touch the 1000, 2190 or 5002 tables.
        Assert.Equal(0L, consultas("1000") + consultas("2190") + consultas("5002"))
        Assert.Equal(codigo, Valor("SELECT evento_arquivo_esocial FROM eventosEsocial WHERE id = 3"))
    End Sub

    ''' <summary>Of a collaborator's two accidents, the queued S-2210 sends the one it was queued for.</summary>
    <Fact>
    Public Sub S2210EnviaOAcidenteDoEvento()
        ' Afastamento 4 is copied through a temporary table as id 3 with hour '0815'. Since the
        ' event is queued for id 4, the file must still carry 1030.
        Exec("CREATE TEMPORARY TABLE acidente SELECT * FROM afastamento", "UPDATE acidente SET id = 3, hora_acidente = '0815'",
             "INSERT INTO afastamento SELECT * FROM acidente", "DROP TEMPORARY TABLE acidente")
        Enfileirar(1, "S-2210 - Comunicação de Acidente de Trabalho.", "4")
        Dim frm = Monitor()
        Escolher(frm, 1, frm.mnEnviar)
        Assert.Contains("<hrAcid>1030</hrAcid>", ArquivoGerado("2210"))
    End Sub

    <Fact>
    Public Sub S1300SemServicoQueRespondaFicaRegistradoComErro()
        ' This takes a free port and releases it, so nothing listens there and the S-1300 send
        ' must fail.
        Dim livre As New TcpListener(IPAddress.Loopback, 0)
        livre.Start()
        Dim porta = CType(livre.LocalEndpoint, IPEndPoint).Port
        livre.Stop()
        Exec("UPDATE configuracoes_esocial SET endereco_envio = 'http://127.0.0.1:" & porta & "/'")
        Dim mensagens = Gerar(13)
        Assert.Contains(mensagens, Function(m) m.Contains("Erro de comunicação ao web services"))
        ' The failed send is still recorded, with generation code "500".
        Assert.Equal("500", Valor("SELECT codigo_geracao FROM arquivo_esocial_s_1300"))
    End Sub

    <Fact>
    Public Sub S1300EnviaOLoteNoNamespaceDoLote()
        Gerar(13)
        Dim xml As New System.Xml.XmlDocument
        xml.Load(Valor("SELECT diretorio_geracao FROM arquivo_esocial_s_1300"))
        ' The node is found by local name, so its namespace prefix does not matter, and only its
        ' namespace URI is compared.
        Assert.Equal("http://www.esocial.gov.br/schema/lote/eventos/envio/v1_1_1", xml.SelectSingleNode("//*[local-name()='EnviarLoteEventos']").NamespaceURI)
    End Sub

    <Theory>
    <InlineData(False, "vrLiq_24=1500,00")>
    <InlineData(True, "vrLiq_24=500,00")>
    Public Sub S1210DoDecimoTerceiroOuDaRescisao(ByVal rescisao As Boolean, ByVal campo As String)
        ' This selects the annual S-1210 and optionally the termination option. GroupBox12 must be
        ' disabled exactly when the termination option is set.
        Gerar(8, Sub(frm)
                     frm.rbAnual1210.Checked = True
                     frm.rbVerbasRescisorias1210.Checked = rescisao
                     Assert.Equal(Not rescisao, frm.GroupBox12.Enabled)
                 End Sub)
        Dim tx2 = File.ReadAllText(Replace(Valor("SELECT diretorio_geracao FROM arquivo_esocial_s_1210 WHERE matricula_colaborador = '7'"), "_as.XML", ".TX2"))
        Assert.Contains("perApur_7=" & Format(Today, "yyyy-MM"), tx2)
        ' The net amount is the thirteenth-salary parcel of 1500 or the termination's 500. The
        ' period is the current month as yyyy-MM.
        Assert.Contains(campo, tx2)
    End Sub

    <Fact>
    Public Sub S2200InformaADataDeOpcaoPeloFgts()
        Gerar(15)
        ' The FGTS option date expected is diaDoMes, the same day as the seeded admission date.
        Assert.Contains("dtOpcFGTS_123=" & diaDoMes, ArquivoGerado("2200"))
    End Sub

    <Fact>
    Public Sub S1270SomaSoAsBasesDosAvulsos()
        ' Collaborator 8 gets id_contrato 1 and a 2000 INSS base. The total stays 3000.00, so only
        ' collaborator 7's 3000 is counted.
        Exec("UPDATE colaborador SET id_contrato = 1 WHERE id = 8",
             "INSERT INTO folha_det (id_colaborador, ano_mes, id_evento, descricao, quantidade, valor, tipo, dtPagto, base_inss) VALUES (8, '" & mes & "', 1, 'SALARIO', 30, 2000, 'P', '" & diaDoMes & "', 1)")
        Gerar(9)
        Assert.Contains("vrBcCp00_18=3000.00", ArquivoGerado("1270"))
    End Sub

    <Fact>
    Public Sub PastaComApostrofoGuardaOEventoGerado()
        ' The apostrophe in the folder name is part of the path that ends up in diretorio_geracao,
        ' and ArquivoGerado must still find the S-2190 by reading that column.
        Gerar(14, Sub(frm) frm.Diretorio = Path.Combine(pasta, "Arquivos d'Ávila"))
        Assert.Contains("INCLUIRS2190", ArquivoGerado("2190"))
    End Sub

    <Fact>
    Public Sub GeraORetornoDoAfastamento()
        ' With the return option set, dtTermAfast takes the seeded dataRetorno, which is diaDoMes.
        Gerar(20, Sub(frm) frm.rbRetorno2230.Checked = True)
        Assert.Contains("dtTermAfast_53=" & diaDoMes, ArquivoGerado("2230"))
    End Sub

    <Fact>
    Public Sub AvisoPrevioSemDataNaoEEnviado()
        Exec("INSERT INTO eventosEsocial (id, evento, status, identificador, evento_arquivo_esocial, Observacao) VALUES (90, 'S-2250 - Aviso Prévio', 'Enviado', '7', '2250', '')")
        ' With an empty Observacao, the S-2250 is not generated and a message saying the dismissal
        ' date was not found appears.
        Assert.Contains(Gerar(22), Function(m) m.Contains("Data de demissão não localizada"))
    End Sub

    ''' <summary>A termination (S-2299) or end of contract (S-2399) answered for the month marks remuneration events in S-1299.</summary>
    <Theory>
    <InlineData("2299", "data_desligamento")>
    <InlineData("2399", "data_termino")>
    Public Sub S1299MarcaARemuneracaoPeloDesligamentoDoMes(ByVal codigo As String, ByVal campo As String)
        ' A termination answered this month has code 201 and a protocol, and its presence must set
        ' evtRemun to S in S-1299.
        Exec("INSERT INTO arquivo_esocial_s_" & codigo & " (matricula, " & campo & ", codigo_geracao, protocolo_retorno) VALUES ('7', '" & diaDoMes & "', '201', '1.2.0000000000000000001')")
        Gerar(12)
        Assert.Contains("evtRemun_18=S", ArquivoGerado("1299"))
    End Sub

    <Fact>
    Public Sub ExcluiPeloS3000OPeriodoAnual()
        Using d As New Dialogos(DialogResult.OK), frm As New frmGeracaoArquivoESocial
            frm.Diretorio = Path.Combine(pasta, "ArquivosGerados")
            ' GerarS3000 is called without showing the form. A period of the year followed by "13"
            ' (for example "202513") must give indApuracao 2 and perApur as just the year.
            frm.GerarS3000("S-1200", "1.2.0000000000000000001", "", "7", Year(Today) & "13")
        End Using
        Dim tx2 = ArquivoGerado("3000")
        Assert.Contains("indApuracao_17=2", tx2)
        Assert.Contains("perApur_18=" & Year(Today) & vbCrLf, tx2)
    End Sub

End Class
