' The pieces of the dsFolha typed dataset that dsFolha.Designer.VB and dsFolha.FeriasRescisao.Designer.vb use and do not
' hold: the table fields and the constructor, the tables of Ferias and Rescisao with their rows and events,
' and the other tables, whose columns no code in the program names, as empty tables.
Partial Public Class dsFolha
    Inherits Global.System.Data.DataSet

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    Private tabledataTableRecebo As dataTableReceboDataTable
    Private tableDataTableEmpresa As DataTableEmpresaDataTable
    Private tableDataTableFerias As DataTableFeriasDataTable
    Private tableDataTableRescisao As DataTableRescisaoDataTable
    Private tableDataTableResumoFolha As DataTableResumoFolhaDataTable
    Private tableDataTableResumoFGTS As DataTableResumoFGTSDataTable
    Private tableDataTableResumoLiquido As DataTableResumoLiquidoDataTable
    Private tableDataTableResumoIRPF As DataTableResumoIRPFDataTable
    Private tableDataTableExtrato As DataTableExtratoDataTable
    Private tableDataTableResumo As DataTableResumoDataTable
    Private tableDataTablePis As DataTablePisDataTable
    Private tableDataTableProvissao As DataTableProvissaoDataTable
    Private tableDataTableEncargosINSS As DataTableEncargosINSSDataTable
    Private tableDataTableEncargosEmpresa As DataTableEncargosEmpresaDataTable
    Private tableDataTableMedia As DataTableMediaDataTable
    Private tableDataTablePonto As DataTablePontoDataTable
    Private tableDataTableLeitura As DataTableLeituraDataTable
    Private tableDataTableLeituraAux As DataTableLeituraAuxDataTable
    Private tableDataTableRastreamentoPonto As DataTableRastreamentoPontoDataTable
    Private tabledataTableReceboAutonomo As dataTableReceboAutonomoDataTable
    Private tableDataTableReajuste As DataTableReajusteDataTable
    Private tableDataTableSalario13 As DataTableSalario13DataTable
    Private tableDataTableBanco As DataTableBancoDataTable
    Private tableDataTableRecibo As DataTableReciboDataTable
    Private tableDataTableRPA As DataTableRPADataTable
    Private tableDataTableEventoS1000 As DataTableEventoS1000DataTable
    Private tableDataTableEventoS1005 As DataTableEventoS1005DataTable
    Private tableDataTableEventoS1010 As DataTableEventoS1010DataTable
    Private tableDataTableEventosFolha As DataTableEventosFolhaDataTable
    Private tableDataTableFgts13 As DataTableFgts13DataTable
    Private tableDataTableLiquido13 As DataTableLiquido13DataTable
    Private tableDataTableControleFerias As DataTableControleFeriasDataTable
    Private tableDataTableContaContabil As DataTableContaContabilDataTable
    Private tableDataTableEventoS1020 As DataTableEventoS1020DataTable
    Private tableDataTableEventoS1030 As DataTableEventoS1030DataTable
    Private tableDataTableIRRFSimples As DataTableIRRFSimplesDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Partial Public Class DataTableFeriasDataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "DataTableFerias"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
        End Sub

        Public Event DataTableFeriasRowChanging As DataTableFeriasRowChangeEventHandler

        Public Event DataTableFeriasRowChanged As DataTableFeriasRowChangeEventHandler

        Public Event DataTableFeriasRowDeleting As DataTableFeriasRowChangeEventHandler

        Public Event DataTableFeriasRowDeleted As DataTableFeriasRowChangeEventHandler
    End Class

    Public Delegate Sub DataTableFeriasRowChangeEventHandler(ByVal sender As Object, ByVal e As DataTableFeriasRowChangeEvent)

    Partial Public Class DataTableFeriasRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class DataTableFeriasRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As DataTableFeriasRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As DataTableFeriasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As DataTableFeriasRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class DataTableRescisaoDataTable

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DataTableRescisaoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnid = MyBase.Columns("id")
            Me.columnid_colaborador = MyBase.Columns("id_colaborador")
            Me.columnid_rescisao = MyBase.Columns("id_rescisao")
            Me.columnsalario = MyBase.Columns("salario")
            Me.columndata_admissao = MyBase.Columns("data_admissao")
            Me.columndata_demissao = MyBase.Columns("data_demissao")
            Me.columndescricao = MyBase.Columns("descricao")
            Me.columndescricao_simplificada = MyBase.Columns("descricao_simplificada")
            Me.columnnome = MyBase.Columns("nome")
            Me.columnquantidade = MyBase.Columns("quantidade")
            Me.columntipo = MyBase.Columns("tipo")
            Me.columnvalor = MyBase.Columns("valor")
            Me.columnid_evento = MyBase.Columns("id_evento")
        End Sub

        Private Sub InitClass()
            Me.columnid = New Global.System.Data.DataColumn("id", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnid)
            Me.columnid_colaborador = New Global.System.Data.DataColumn("id_colaborador", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnid_colaborador)
            Me.columnid_rescisao = New Global.System.Data.DataColumn("id_rescisao", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnid_rescisao)
            Me.columnsalario = New Global.System.Data.DataColumn("salario", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsalario)
            Me.columndata_admissao = New Global.System.Data.DataColumn("data_admissao", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_admissao)
            Me.columndata_demissao = New Global.System.Data.DataColumn("data_demissao", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_demissao)
            Me.columndescricao = New Global.System.Data.DataColumn("descricao", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescricao)
            Me.columndescricao_simplificada = New Global.System.Data.DataColumn("descricao_simplificada", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescricao_simplificada)
            Me.columnnome = New Global.System.Data.DataColumn("nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnome)
            Me.columnquantidade = New Global.System.Data.DataColumn("quantidade", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnquantidade)
            Me.columntipo = New Global.System.Data.DataColumn("tipo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntipo)
            Me.columnvalor = New Global.System.Data.DataColumn("valor", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvalor)
            Me.columnid_evento = New Global.System.Data.DataColumn("id_evento", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnid_evento)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DataTableRescisaoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DataTableRescisaoRow)
        End Function
    End Class

    Public Delegate Sub DataTableRescisaoRowChangeEventHandler(ByVal sender As Object, ByVal e As DataTableRescisaoRowChangeEvent)

    Partial Public Class DataTableRescisaoRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class DataTableRescisaoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As DataTableRescisaoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As DataTableRescisaoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As DataTableRescisaoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class dataTableReceboDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("dataTableRecebo")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEmpresaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEmpresa")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableResumoFolhaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableResumoFolha")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableResumoFGTSDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableResumoFGTS")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableResumoLiquidoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableResumoLiquido")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableResumoIRPFDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableResumoIRPF")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableExtratoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableExtrato")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableResumoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableResumo")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTablePisDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTablePis")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableProvissaoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableProvissao")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEncargosINSSDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEncargosINSS")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEncargosEmpresaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEncargosEmpresa")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableMediaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableMedia")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTablePontoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTablePonto")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableLeituraDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableLeitura")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableLeituraAuxDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableLeituraAux")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableRastreamentoPontoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableRastreamentoPonto")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class dataTableReceboAutonomoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("dataTableReceboAutonomo")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableReajusteDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableReajuste")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableSalario13DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableSalario13")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableBancoDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableBanco")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableReciboDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableRecibo")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableRPADataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableRPA")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventoS1000DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventoS1000")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventoS1005DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventoS1005")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventoS1010DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventoS1010")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventosFolhaDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventosFolha")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableFgts13DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableFgts13")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableLiquido13DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableLiquido13")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableControleFeriasDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableControleFerias")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableContaContabilDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableContaContabil")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventoS1020DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventoS1020")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableEventoS1030DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableEventoS1030")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

    Partial Public Class DataTableIRRFSimplesDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTableIRRFSimples")
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
        End Sub

        Friend Sub InitVars()
        End Sub
    End Class

End Class
