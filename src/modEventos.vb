''' <summary>
''' Holds program-wide state and the integer codes for payroll items and leave types. All of them
''' are public module members, so any form or routine can read them without qualification. The first
''' group carries the selected employee, chart-of-accounts entry and reference values between
''' screens, and the rest give readable names to integer codes. Every member is a mutable field
''' rather than a Const, so an assignment anywhere changes the value seen everywhere. The codes stay
''' right only while nothing writes to them. Leave codes and payroll item codes reuse the same small
''' integers and must not be compared with each other.
''' </summary>
Module modEventos

#Region "Valores Padroes"
    ''' <summary>
    ''' Shared selection state: Integer fields start at 0 and String fields at Nothing until some
    ''' caller sets them, so readers should treat 0 or Nothing as nothing selected yet rather than
    ''' as a real code or name.
    ''' </summary>
    Public CODIGO_FUNCIONARIO As Integer
    Public NOME_FUNCIONARIO As String
    ''' <summary>
    ''' Starts as False; being one global flag, it keeps whatever the last writer stored, so a value
    ''' left by an earlier operation stays visible until something assigns it again.
    ''' </summary>
    Public ALTERACAO_OK As Boolean
    Public HORARIOS_OK As String
    ''' <summary>
    ''' The reference period here and the posting date below are kept as String, so their format is
    ''' whatever the writing code puts in; nothing in this module parses or checks them.
    ''' </summary>
    Public ANO_MES_REFERENCIAS As String
    Public COD_PLANO_CONTAS As Integer
    Public DESCRICAO_PLANO_CONTAS As String
    Public DESCRICAO_TITULO_PLANO_CONTAS As String
    Public DATA_LANCAMENTO As String


#End Region

#Region "Codigos de Verbas"

    ''' <summary>
    ''' Payroll item codes: each name maps to the integer that identifies that item. Across this
    ''' region and its nested regions no two names share a value, so a code points to exactly one
    ''' name. Gaps such as 17 to 37 and 56 to 58 are numbers with no name here.
    ''' </summary>
    Public SALARIO_BASE As Integer = 1
    Public INSS As Integer = 2
    Public IRRF As Integer = 3
    Public FALTA As Integer = 4
    Public SALARIO_FAMILIA As Integer = 5
    Public FGTS As Integer = 6
    Public ABONO As Integer = 7
    Public ADICIONAL_NOTURNO_20 As Integer = 8
    Public PIS As Integer = 9
    Public CONVENCAO_COLETIVA As Integer = 10
    Public DSR_S_VARIAVEIS As Integer = 11
    Public PERICULOSIDADE As Integer = 12
    Public HORA_EXTRA_50 As Integer = 13
    Public HORA_EXTRA_100 As Integer = 14
    Public ADIANTAMENTO As Integer = 15
    Public PRODUTIVIDADE As Integer = 16

    ''' <summary>
    ''' Codes from here on are not contiguous (38, 40, 44, 46...), so logic that loops or
    ''' range-checks over item codes cannot assume a dense sequence.
    ''' </summary>
    Public HORA_EXTRA_20 As Integer = 38
    Public HORA_EXTRA_70 As Integer = 40
    Public ADICIONAL_INSALUBRIDADE As Integer = 44
    Public SALARIO_MATERNIDADE As Integer = 46
    Public PREMIO_PRDUTIVIDADE_PPR As Integer = 47
    Public BONIFICACAO_TEMPO_SERVICO As Integer = 48
    Public PREMIO_NATALINO As Integer = 49
    Public AJUDA_CUSTO As Integer = 50
    Public PREMIOS As Integer = 51
    Public AUX_OCULOS As Integer = 52
    Public DECIMO_TERCEIRO_SALARIO As Integer = 53
    Public EMPRESTIMO As Integer = 54
    Public ARREDONDAMENTO As Integer = 55

    Public PRO_LABORE As Integer = 59
    Public INDENIZACAO As Integer = 60
    Public ARRENDONDAMENTO_FERIAS As Integer = 61
    Public ARRENDONDAMENTO_PRO_LABORE As Integer = 62
    Public DIFERENCA_SALARIO As Integer = 63
    Public SERVICO_AUTONOMO As Integer = 64

    Public GRATIFICACAO As Integer = 67
    Public GRATIFICACAO_VERAO As Integer = 68
    Public GRATIFICACAO_DESEMPENHO As Integer = 69
    Public VALE_ALIMENTACAO As Integer = 77
    Public SEGURO_VIDA As Integer = 78
    Public CONVENIO_ODONTOLOGICO As Integer = 79
    Public CONVENIO_MEDICO As Integer = 80
    Public FARMACIA As Integer = 81

    Public SINDICATO_MES As Integer = 82
    Public SINDICATO_ANO As Integer = 83

    Public EMPRESTIMO_CAIXA As Integer = 84
    Public EMPRESTIMO_CONSIGNADO As Integer = 85
    Public VALE_TRANSPORTE As Integer = 86
    Public ASSISTENCIA_MEDICA_DEPENDE As Integer = 162
    Public ASSISTENCIA_MEDICA_TITULAR As Integer = 163
    Public ASSISTENCIA_MEDICA_AGREGADO As Integer = 164
    Public VANTAGEM_SALARIO_MATERNIDADE As Integer = 202
    Public LICENCA_CASAMENTO As Integer = 203
    Public ASSISTENCIA_ODONTOLOGICA_TITULAR As Integer = 204
    Public ATRASO As Integer = 216
    Public ASSISTENCIA_ODONTOLOGICA_DEPENDENTES As Integer = 222
    Public SOBREAVISO As Integer = 231
    Public DESCONTO_SUSPENSAO As Integer = 232

    Public PRO_LABORE_MANUAL As Integer = 312
    Public ESTOURO_MES As Integer = 327
    ''' <summary>
    ''' Listed among larger codes but valued 238, so the order of declarations does not follow
    ''' numeric order; lookups must go by value, not by position in the list.
    ''' </summary>
    Public ESTOURO_MES_ANTERIOR As Integer = 238
    Public CONVENIO_MEDICO_DIRETORIA As Integer = 348
    Public REPOUSO_REMUNERADO As Integer = 420


#Region "Codigos Rescisao"

    ''' <summary>
    ''' Termination items fill the contiguous block 599 to 622. The accrued vacation parts (606 to
    ''' 613) and the proportional ones (614 to 621) come in the same order, so each proportional
    ''' code is its accrued counterpart plus 8. For example, the accrued one-third bonus 607 plus 8
    ''' gives the proportional one-third bonus 615.
    ''' </summary>
    Public ARRENDONTAMENTO_MES_ANTERIOR As Integer = 599
    Public SALDO_SALARIO_RESCISAO As Integer = 600
    Public DECIMO_TERCEIRO_RESCISAO As Integer = 601
    Public PERICULOSIDADE_RESCISAO As Integer = 602
    Public ANUIDADE_RESCISAO As Integer = 603
    Public HORA_EXTRA_RESCISAO_50 As Integer = 604
    Public HORA_EXTRA_RESCISAO_100 As Integer = 605
    Public FERIAS_VENCIDAS_RESCISAO As Integer = 606


    Public FERIAS_TERCO_VENCIDAS_RESCISAO As Integer = 607
    Public FERIAS_HORA_EXTRA_VENCIDAS_RESCISAO As Integer = 608
    Public FERIAS_ADICIONAL_NOTURNO_VENCIDAS_RESCISAO As Integer = 609
    Public FERIAS_SOBREAVISO_VENCIDAS_RESCISAO As Integer = 610
    Public FERIAS_ANUENIO_VENCIDAS_RESCISAO As Integer = 611
    Public FERIAS_PERICULOSIDADE_VENCIDAS_RESCISAO As Integer = 612
    Public FERIAS_OUTRAS_MEDIAS_VENCIDAS_RESCISAO As Integer = 613


    Public FERIAS_PROPORCIONAL_RESCISAO As Integer = 614
    Public FERIAS_TERCO_PROPORCIONAL_RESCISAO As Integer = 615

    Public FERIAS_HORA_EXTRA_PROPORCIONAL_RESCISAO As Integer = 616
    Public FERIAS_ADICIONAL_NOTURNO_PROPORCIONAL_RESCISAO As Integer = 617
    Public FERIAS_SOBREAVISO_PROPORCIONAL_RESCISAO As Integer = 618
    Public FERIAS_ANUENIO_PROPORCIONAL_RESCISAO As Integer = 619
    Public FERIAS_PERICULOSIDADE_PROPORCIONAL_RESCISAO As Integer = 620
    Public FERIAS_OUTRAS_MEDIAS_PROPORCIONAL_RESCISAO As Integer = 621

    Public AVISO_PREVIO_RESCISAO As Integer = 622

#End Region

#Region "Codigos Decimo Terceiro"

    ''' <summary>
    ''' Thirteenth-salary codes sit in 700 to 711. Number 708 has no name, so a loop over this range
    ''' would meet a value that matches nothing here.
    ''' </summary>
    Public PARCELA_01_DECIMO_TERCEIRO As Integer = 700
    Public DECIMO_TERCEIRO_MEDIA_EXTRA As Integer = 701
    Public DECIMO_TERCEIRO_MEDIA_REPOUSO As Integer = 702
    Public DECIMO_TERCEIRO_MEDIA_ADICIONAL_NOTURNO As Integer = 703
    Public DECIMO_TERCEIRO_MEDIA_SOBRE_AVISO As Integer = 704
    Public PARCELA_FINAL_DECIMO_TERCEIRO As Integer = 705
    Public DECIMO_TERCEIRO_MEDIA_PERICULOSIDADE As Integer = 706
    Public DECIMO_TERCEIRO_MEDIA_ANUENIO As Integer = 707

    Public FGTS_DECIMO_TERCEIRO As Integer = 709
    Public PENSAO_DECIMO_TERCEIRO As Integer = 710
    Public IRPF_DECIMO_TERCEIRO As Integer = 711

#End Region

#Region "Codigos de Ferias"
    ''' <summary>
    ''' Codes in this region span 810 to 846, skipping 821, 826, 827 and 830 to 833. The region name
    ''' is only a grouping label: names such as LIQUIDO_RESCISAO, ADIANTAMENTO_DECIMO_TERCEIRO and
    ''' MULTAS_TRANSITO share this numeric range too.
    ''' </summary>
    Public MEDIA_ABONO_FERIAS As Integer = 810
    Public ADIANTAMENTO_FERIAS As Integer = 811
    Public FERIAS As Integer = 812
    Public TERCO_FERIAS As Integer = 813
    Public INSS_FERIAS As Integer = 814
    Public IRPF_FERIAS As Integer = 815
    Public DIFERENCA_FERIAS As Integer = 816
    Public ABONO_FERIAS As Integer = 817
    Public TERCO_ABONO_FERIAS As Integer = 818
    Public MEDIAS_HORAS_FERIAS As Integer = 819
    Public SALDO_SALARIO As Integer = 820
    Public LIQUIDO_FERIAS As Integer = 822
    Public LIQUIDO_RESCISAO As Integer = 823

    Public ADIANTAMENTO_DECIMO_TERCEIRO As Integer = 824

    Public INSS_DECIMO_TERCEIRO As Integer = 825

    Public MULTAS_TRANSITO As Integer = 828
    Public MEDIA_ANUIDADE As Integer = 829
    Public LIQUIDO_DECIMO_TERCEIRO As Integer = 834
    Public MEDIA_PERICULOSIDADE As Integer = 835
    Public MEDIA_ADICIONAL_NOTURNO As Integer = 836

    Public ABONO_MEDIA_HORAS_FERIAS As Integer = 837
    Public ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS As Integer = 838
    Public ABONO_MEDIA_SOBREAVISO_FERIAS As Integer = 839
    Public ABONO_MEDIA_ANUIDADE_FERIAS As Integer = 840
    Public ABONO_MEDIA_PERICULOSIDADE_FERIAS As Integer = 841

    Public MEDIA_SOBRE_AVISO As Integer = 842

    Public MEDIA_OUTRAS_VARIAVEIS_ABONO As Integer = 843
    Public MEDIA_OUTRAS_VARIAVEIS As Integer = 844

    Public MEDIA_REPOUSO_REMUNERADO As Integer = 845

    Public PARCELA13_FERIAS As Integer = 846


#End Region


    ''' <summary>
    ''' Codes from 900 up follow the vacation region but still sit inside the payroll item region,
    ''' so they keep its rule that no value repeats.
    ''' </summary>
    Public ARREDONDAMENTO_PAGTO_ANTERIOR_FERIAS As Integer = 900
    Public ARREDONDAMENTO_FERIAS As Integer = 901

    Public PENSAO_ALIMENTICIA As Integer = 917
    Public PENSAO_ALIMENTICIA_FERIAS As Integer = 918

    Public EMPRESTIMO_CONSIGNADO_FERIAS As Integer = 919
    Public ASSISTENCIA_MEDICA_DEPENDENTE_FERIAS As Integer = 920

    Public ACIDENTE_TRABALHO_AFASTADO_PAGO As Integer = 994
    Public SERVICO_ELEITORAL As Integer = 995
    Public SALARIO_MENSALISTA_AFASTADO_PAGO As Integer = 998
    Public IRRF_PPR As Integer = 1000
    Public EMPRESTIMO_FOLHA As Integer = 1001
    Public DEVOLUCAO_EMPRESTIMO_FOLHA As Integer = 1002

    Public AUXILIO_DOENCA_SUPERIOR_15_DIAS As Integer = 1010

    Public ESTORNO_AUXILIO_DOENCA_SUPERIOR_15_DIAS As Integer = 1020

#End Region

#Region "Codigo De Afastamentos"

    ''' <summary>
    ''' Leave-type codes use their own numbering, apart from payroll items. This 3 equals IRRF's 3,
    ''' so a value only means something once you know which kind of code it is. The numbers 1, 2, 8,
    ''' 12 and 23 have no name in this list.
    ''' </summary>
    Public AFASTAMENTO_ATESTADO_MEDICO As Integer = 3
    Public AFASTAMENTO_AUXILIO_DOENCA As Integer = 4
    Public AFASTAMENTO_ACIDENTE_TRABALHO As Integer = 5
    Public AFASTAMENTO_SERVICO_MILITAR As Integer = 6
    Public AFASTAMETNO_LICENCA_MATERNIDADE As Integer = 7
    Public AFASTAMENTO_SEM_REMUNERACAO As Integer = 9
    Public AFASTAMENTO_REMUNERADA_EMPRESA As Integer = 10
    Public AFASTAMENTO_REMUNERADA_EMPREGADO As Integer = 11
    Public AFASTAMENTO_CASAMENTO As Integer = 13
    Public AFASTAMENTO_DOACAO_SANGUE As Integer = 14
    Public AFASTAMENTO_FALTA As Integer = 15
    Public AFASTAMENTO_PRORROG_ACIDENTE_TRABALHO As Integer = 16
    Public AFASTAMENTO_PRORROG_LICENCA_MATERNIDADE As Integer = 17
    Public AFASTAMENTO_PRORROG_LICENCA_SEM_DIREITOS As Integer = 18
    Public AFASTAMENTO_APOSENTADORIA_INVALIDEZ As Integer = 19
    Public AFASTAMENTO_AUXILIO_DOENCA_IGUAL_INFERIOR_15_DIAS As Integer = 20
    Public AFASTAMENTO_ACIDENTE_TRABALHO_IGUAL_INFERIOR_15_DIAS As Integer = 21
    Public AFASTAMENTO_SUSPENSAO As Integer = 22
    Public AFASTAMENTO_ATESTADO_ELEITORAL As Integer = 24
    Public AFASTAMENTO_LICENCA_OBITO As Integer = 25
    Public AFASTAMENTO_MANDATO_SINDICAL As Integer = 26
    Public AFASTAMENTO_PROGRAMA_EMPRESA_CIDADA As Integer = 27
    Public AFASTAMENTO_LICENCA_MATERNIDADE_DOACAO As Integer = 28
    Public AFASTAMENTO_CARCERE As Integer = 29
    Public AFASTAMENTO_CESSAO_ENTRE_ORGAOS_PUBLICOS As Integer = 30

#End Region


End Module
