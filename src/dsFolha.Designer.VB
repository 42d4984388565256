Option Strict Off
Option Explicit On

Partial Public Class dsFolha
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsFolha = CType(MyBase.Clone,dsFolha)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("dataTableRecebo")) Is Nothing) Then
                MyBase.Tables.Add(New dataTableReceboDataTable(ds.Tables("dataTableRecebo")))
            End If
            If (Not (ds.Tables("DataTableEmpresa")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEmpresaDataTable(ds.Tables("DataTableEmpresa")))
            End If
            If (Not (ds.Tables("DataTableFerias")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableFeriasDataTable(ds.Tables("DataTableFerias")))
            End If
            If (Not (ds.Tables("DataTableRescisao")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableRescisaoDataTable(ds.Tables("DataTableRescisao")))
            End If
            If (Not (ds.Tables("DataTableResumoFolha")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableResumoFolhaDataTable(ds.Tables("DataTableResumoFolha")))
            End If
            If (Not (ds.Tables("DataTableResumoFGTS")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableResumoFGTSDataTable(ds.Tables("DataTableResumoFGTS")))
            End If
            If (Not (ds.Tables("DataTableResumoLiquido")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableResumoLiquidoDataTable(ds.Tables("DataTableResumoLiquido")))
            End If
            If (Not (ds.Tables("DataTableResumoIRPF")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableResumoIRPFDataTable(ds.Tables("DataTableResumoIRPF")))
            End If
            If (Not (ds.Tables("DataTableExtrato")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableExtratoDataTable(ds.Tables("DataTableExtrato")))
            End If
            If (Not (ds.Tables("DataTableResumo")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableResumoDataTable(ds.Tables("DataTableResumo")))
            End If
            If (Not (ds.Tables("DataTablePis")) Is Nothing) Then
                MyBase.Tables.Add(New DataTablePisDataTable(ds.Tables("DataTablePis")))
            End If
            If (Not (ds.Tables("DataTableProvissao")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableProvissaoDataTable(ds.Tables("DataTableProvissao")))
            End If
            If (Not (ds.Tables("DataTableEncargosINSS")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEncargosINSSDataTable(ds.Tables("DataTableEncargosINSS")))
            End If
            If (Not (ds.Tables("DataTableEncargosEmpresa")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEncargosEmpresaDataTable(ds.Tables("DataTableEncargosEmpresa")))
            End If
            If (Not (ds.Tables("DataTableMedia")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableMediaDataTable(ds.Tables("DataTableMedia")))
            End If
            If (Not (ds.Tables("DataTablePonto")) Is Nothing) Then
                MyBase.Tables.Add(New DataTablePontoDataTable(ds.Tables("DataTablePonto")))
            End If
            If (Not (ds.Tables("DataTableLeitura")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableLeituraDataTable(ds.Tables("DataTableLeitura")))
            End If
            If (Not (ds.Tables("DataTableLeituraAux")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableLeituraAuxDataTable(ds.Tables("DataTableLeituraAux")))
            End If
            If (Not (ds.Tables("DataTableRastreamentoPonto")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableRastreamentoPontoDataTable(ds.Tables("DataTableRastreamentoPonto")))
            End If
            If (Not (ds.Tables("dataTableReceboAutonomo")) Is Nothing) Then
                MyBase.Tables.Add(New dataTableReceboAutonomoDataTable(ds.Tables("dataTableReceboAutonomo")))
            End If
            If (Not (ds.Tables("DataTableReajuste")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableReajusteDataTable(ds.Tables("DataTableReajuste")))
            End If
            If (Not (ds.Tables("DataTableSalario13")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableSalario13DataTable(ds.Tables("DataTableSalario13")))
            End If
            If (Not (ds.Tables("DataTableBanco")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableBancoDataTable(ds.Tables("DataTableBanco")))
            End If
            If (Not (ds.Tables("DataTableRecibo")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableReciboDataTable(ds.Tables("DataTableRecibo")))
            End If
            If (Not (ds.Tables("DataTableRPA")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableRPADataTable(ds.Tables("DataTableRPA")))
            End If
            If (Not (ds.Tables("DataTableEventoS1000")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventoS1000DataTable(ds.Tables("DataTableEventoS1000")))
            End If
            If (Not (ds.Tables("DataTableEventoS1005")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventoS1005DataTable(ds.Tables("DataTableEventoS1005")))
            End If
            If (Not (ds.Tables("DataTableEventoS1010")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventoS1010DataTable(ds.Tables("DataTableEventoS1010")))
            End If
            If (Not (ds.Tables("DataTableEventosFolha")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventosFolhaDataTable(ds.Tables("DataTableEventosFolha")))
            End If
            If (Not (ds.Tables("DataTableFgts13")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableFgts13DataTable(ds.Tables("DataTableFgts13")))
            End If
            If (Not (ds.Tables("DataTableLiquido13")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableLiquido13DataTable(ds.Tables("DataTableLiquido13")))
            End If
            If (Not (ds.Tables("DataTableControleFerias")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableControleFeriasDataTable(ds.Tables("DataTableControleFerias")))
            End If
            If (Not (ds.Tables("DataTableContaContabil")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableContaContabilDataTable(ds.Tables("DataTableContaContabil")))
            End If
            If (Not (ds.Tables("DataTableEventoS1020")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventoS1020DataTable(ds.Tables("DataTableEventoS1020")))
            End If
            If (Not (ds.Tables("DataTableEventoS1030")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableEventoS1030DataTable(ds.Tables("DataTableEventoS1030")))
            End If
            If (Not (ds.Tables("DataTableIRRFSimples")) Is Nothing) Then
                MyBase.Tables.Add(New DataTableIRRFSimplesDataTable(ds.Tables("DataTableIRRFSimples")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabledataTableRecebo = CType(MyBase.Tables("dataTableRecebo"),dataTableReceboDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledataTableRecebo) Is Nothing) Then
                Me.tabledataTableRecebo.InitVars
            End If
        End If
        Me.tableDataTableEmpresa = CType(MyBase.Tables("DataTableEmpresa"),DataTableEmpresaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEmpresa) Is Nothing) Then
                Me.tableDataTableEmpresa.InitVars
            End If
        End If
        Me.tableDataTableFerias = CType(MyBase.Tables("DataTableFerias"),DataTableFeriasDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableFerias) Is Nothing) Then
                Me.tableDataTableFerias.InitVars
            End If
        End If
        Me.tableDataTableRescisao = CType(MyBase.Tables("DataTableRescisao"),DataTableRescisaoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableRescisao) Is Nothing) Then
                Me.tableDataTableRescisao.InitVars
            End If
        End If
        Me.tableDataTableResumoFolha = CType(MyBase.Tables("DataTableResumoFolha"),DataTableResumoFolhaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableResumoFolha) Is Nothing) Then
                Me.tableDataTableResumoFolha.InitVars
            End If
        End If
        Me.tableDataTableResumoFGTS = CType(MyBase.Tables("DataTableResumoFGTS"),DataTableResumoFGTSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableResumoFGTS) Is Nothing) Then
                Me.tableDataTableResumoFGTS.InitVars
            End If
        End If
        Me.tableDataTableResumoLiquido = CType(MyBase.Tables("DataTableResumoLiquido"),DataTableResumoLiquidoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableResumoLiquido) Is Nothing) Then
                Me.tableDataTableResumoLiquido.InitVars
            End If
        End If
        Me.tableDataTableResumoIRPF = CType(MyBase.Tables("DataTableResumoIRPF"),DataTableResumoIRPFDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableResumoIRPF) Is Nothing) Then
                Me.tableDataTableResumoIRPF.InitVars
            End If
        End If
        Me.tableDataTableExtrato = CType(MyBase.Tables("DataTableExtrato"),DataTableExtratoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableExtrato) Is Nothing) Then
                Me.tableDataTableExtrato.InitVars
            End If
        End If
        Me.tableDataTableResumo = CType(MyBase.Tables("DataTableResumo"),DataTableResumoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableResumo) Is Nothing) Then
                Me.tableDataTableResumo.InitVars
            End If
        End If
        Me.tableDataTablePis = CType(MyBase.Tables("DataTablePis"),DataTablePisDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTablePis) Is Nothing) Then
                Me.tableDataTablePis.InitVars
            End If
        End If
        Me.tableDataTableProvissao = CType(MyBase.Tables("DataTableProvissao"),DataTableProvissaoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableProvissao) Is Nothing) Then
                Me.tableDataTableProvissao.InitVars
            End If
        End If
        Me.tableDataTableEncargosINSS = CType(MyBase.Tables("DataTableEncargosINSS"),DataTableEncargosINSSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEncargosINSS) Is Nothing) Then
                Me.tableDataTableEncargosINSS.InitVars
            End If
        End If
        Me.tableDataTableEncargosEmpresa = CType(MyBase.Tables("DataTableEncargosEmpresa"),DataTableEncargosEmpresaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEncargosEmpresa) Is Nothing) Then
                Me.tableDataTableEncargosEmpresa.InitVars
            End If
        End If
        Me.tableDataTableMedia = CType(MyBase.Tables("DataTableMedia"),DataTableMediaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableMedia) Is Nothing) Then
                Me.tableDataTableMedia.InitVars
            End If
        End If
        Me.tableDataTablePonto = CType(MyBase.Tables("DataTablePonto"),DataTablePontoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTablePonto) Is Nothing) Then
                Me.tableDataTablePonto.InitVars
            End If
        End If
        Me.tableDataTableLeitura = CType(MyBase.Tables("DataTableLeitura"),DataTableLeituraDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableLeitura) Is Nothing) Then
                Me.tableDataTableLeitura.InitVars
            End If
        End If
        Me.tableDataTableLeituraAux = CType(MyBase.Tables("DataTableLeituraAux"),DataTableLeituraAuxDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableLeituraAux) Is Nothing) Then
                Me.tableDataTableLeituraAux.InitVars
            End If
        End If
        Me.tableDataTableRastreamentoPonto = CType(MyBase.Tables("DataTableRastreamentoPonto"),DataTableRastreamentoPontoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableRastreamentoPonto) Is Nothing) Then
                Me.tableDataTableRastreamentoPonto.InitVars
            End If
        End If
        Me.tabledataTableReceboAutonomo = CType(MyBase.Tables("dataTableReceboAutonomo"),dataTableReceboAutonomoDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledataTableReceboAutonomo) Is Nothing) Then
                Me.tabledataTableReceboAutonomo.InitVars
            End If
        End If
        Me.tableDataTableReajuste = CType(MyBase.Tables("DataTableReajuste"),DataTableReajusteDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableReajuste) Is Nothing) Then
                Me.tableDataTableReajuste.InitVars
            End If
        End If
        Me.tableDataTableSalario13 = CType(MyBase.Tables("DataTableSalario13"),DataTableSalario13DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableSalario13) Is Nothing) Then
                Me.tableDataTableSalario13.InitVars
            End If
        End If
        Me.tableDataTableBanco = CType(MyBase.Tables("DataTableBanco"),DataTableBancoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableBanco) Is Nothing) Then
                Me.tableDataTableBanco.InitVars
            End If
        End If
        Me.tableDataTableRecibo = CType(MyBase.Tables("DataTableRecibo"),DataTableReciboDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableRecibo) Is Nothing) Then
                Me.tableDataTableRecibo.InitVars
            End If
        End If
        Me.tableDataTableRPA = CType(MyBase.Tables("DataTableRPA"),DataTableRPADataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableRPA) Is Nothing) Then
                Me.tableDataTableRPA.InitVars
            End If
        End If
        Me.tableDataTableEventoS1000 = CType(MyBase.Tables("DataTableEventoS1000"),DataTableEventoS1000DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventoS1000) Is Nothing) Then
                Me.tableDataTableEventoS1000.InitVars
            End If
        End If
        Me.tableDataTableEventoS1005 = CType(MyBase.Tables("DataTableEventoS1005"),DataTableEventoS1005DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventoS1005) Is Nothing) Then
                Me.tableDataTableEventoS1005.InitVars
            End If
        End If
        Me.tableDataTableEventoS1010 = CType(MyBase.Tables("DataTableEventoS1010"),DataTableEventoS1010DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventoS1010) Is Nothing) Then
                Me.tableDataTableEventoS1010.InitVars
            End If
        End If
        Me.tableDataTableEventosFolha = CType(MyBase.Tables("DataTableEventosFolha"),DataTableEventosFolhaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventosFolha) Is Nothing) Then
                Me.tableDataTableEventosFolha.InitVars
            End If
        End If
        Me.tableDataTableFgts13 = CType(MyBase.Tables("DataTableFgts13"),DataTableFgts13DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableFgts13) Is Nothing) Then
                Me.tableDataTableFgts13.InitVars
            End If
        End If
        Me.tableDataTableLiquido13 = CType(MyBase.Tables("DataTableLiquido13"),DataTableLiquido13DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableLiquido13) Is Nothing) Then
                Me.tableDataTableLiquido13.InitVars
            End If
        End If
        Me.tableDataTableControleFerias = CType(MyBase.Tables("DataTableControleFerias"),DataTableControleFeriasDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableControleFerias) Is Nothing) Then
                Me.tableDataTableControleFerias.InitVars
            End If
        End If
        Me.tableDataTableContaContabil = CType(MyBase.Tables("DataTableContaContabil"),DataTableContaContabilDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableContaContabil) Is Nothing) Then
                Me.tableDataTableContaContabil.InitVars
            End If
        End If
        Me.tableDataTableEventoS1020 = CType(MyBase.Tables("DataTableEventoS1020"),DataTableEventoS1020DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventoS1020) Is Nothing) Then
                Me.tableDataTableEventoS1020.InitVars
            End If
        End If
        Me.tableDataTableEventoS1030 = CType(MyBase.Tables("DataTableEventoS1030"),DataTableEventoS1030DataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableEventoS1030) Is Nothing) Then
                Me.tableDataTableEventoS1030.InitVars
            End If
        End If
        Me.tableDataTableIRRFSimples = CType(MyBase.Tables("DataTableIRRFSimples"),DataTableIRRFSimplesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDataTableIRRFSimples) Is Nothing) Then
                Me.tableDataTableIRRFSimples.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsFolha"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsFolha.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabledataTableRecebo = New dataTableReceboDataTable()
        MyBase.Tables.Add(Me.tabledataTableRecebo)
        Me.tableDataTableEmpresa = New DataTableEmpresaDataTable()
        MyBase.Tables.Add(Me.tableDataTableEmpresa)
        Me.tableDataTableFerias = New DataTableFeriasDataTable()
        MyBase.Tables.Add(Me.tableDataTableFerias)
        Me.tableDataTableRescisao = New DataTableRescisaoDataTable()
        MyBase.Tables.Add(Me.tableDataTableRescisao)
        Me.tableDataTableResumoFolha = New DataTableResumoFolhaDataTable()
        MyBase.Tables.Add(Me.tableDataTableResumoFolha)
        Me.tableDataTableResumoFGTS = New DataTableResumoFGTSDataTable()
        MyBase.Tables.Add(Me.tableDataTableResumoFGTS)
        Me.tableDataTableResumoLiquido = New DataTableResumoLiquidoDataTable()
        MyBase.Tables.Add(Me.tableDataTableResumoLiquido)
        Me.tableDataTableResumoIRPF = New DataTableResumoIRPFDataTable()
        MyBase.Tables.Add(Me.tableDataTableResumoIRPF)
        Me.tableDataTableExtrato = New DataTableExtratoDataTable()
        MyBase.Tables.Add(Me.tableDataTableExtrato)
        Me.tableDataTableResumo = New DataTableResumoDataTable()
        MyBase.Tables.Add(Me.tableDataTableResumo)
        Me.tableDataTablePis = New DataTablePisDataTable()
        MyBase.Tables.Add(Me.tableDataTablePis)
        Me.tableDataTableProvissao = New DataTableProvissaoDataTable()
        MyBase.Tables.Add(Me.tableDataTableProvissao)
        Me.tableDataTableEncargosINSS = New DataTableEncargosINSSDataTable()
        MyBase.Tables.Add(Me.tableDataTableEncargosINSS)
        Me.tableDataTableEncargosEmpresa = New DataTableEncargosEmpresaDataTable()
        MyBase.Tables.Add(Me.tableDataTableEncargosEmpresa)
        Me.tableDataTableMedia = New DataTableMediaDataTable()
        MyBase.Tables.Add(Me.tableDataTableMedia)
        Me.tableDataTablePonto = New DataTablePontoDataTable()
        MyBase.Tables.Add(Me.tableDataTablePonto)
        Me.tableDataTableLeitura = New DataTableLeituraDataTable()
        MyBase.Tables.Add(Me.tableDataTableLeitura)
        Me.tableDataTableLeituraAux = New DataTableLeituraAuxDataTable()
        MyBase.Tables.Add(Me.tableDataTableLeituraAux)
        Me.tableDataTableRastreamentoPonto = New DataTableRastreamentoPontoDataTable()
        MyBase.Tables.Add(Me.tableDataTableRastreamentoPonto)
        Me.tabledataTableReceboAutonomo = New dataTableReceboAutonomoDataTable()
        MyBase.Tables.Add(Me.tabledataTableReceboAutonomo)
        Me.tableDataTableReajuste = New DataTableReajusteDataTable()
        MyBase.Tables.Add(Me.tableDataTableReajuste)
        Me.tableDataTableSalario13 = New DataTableSalario13DataTable()
        MyBase.Tables.Add(Me.tableDataTableSalario13)
        Me.tableDataTableBanco = New DataTableBancoDataTable()
        MyBase.Tables.Add(Me.tableDataTableBanco)
        Me.tableDataTableRecibo = New DataTableReciboDataTable()
        MyBase.Tables.Add(Me.tableDataTableRecibo)
        Me.tableDataTableRPA = New DataTableRPADataTable()
        MyBase.Tables.Add(Me.tableDataTableRPA)
        Me.tableDataTableEventoS1000 = New DataTableEventoS1000DataTable()
        MyBase.Tables.Add(Me.tableDataTableEventoS1000)
        Me.tableDataTableEventoS1005 = New DataTableEventoS1005DataTable()
        MyBase.Tables.Add(Me.tableDataTableEventoS1005)
        Me.tableDataTableEventoS1010 = New DataTableEventoS1010DataTable()
        MyBase.Tables.Add(Me.tableDataTableEventoS1010)
        Me.tableDataTableEventosFolha = New DataTableEventosFolhaDataTable()
        MyBase.Tables.Add(Me.tableDataTableEventosFolha)
        Me.tableDataTableFgts13 = New DataTableFgts13DataTable()
        MyBase.Tables.Add(Me.tableDataTableFgts13)
        Me.tableDataTableLiquido13 = New DataTableLiquido13DataTable()
        MyBase.Tables.Add(Me.tableDataTableLiquido13)
        Me.tableDataTableControleFerias = New DataTableControleFeriasDataTable()
        MyBase.Tables.Add(Me.tableDataTableControleFerias)
        Me.tableDataTableContaContabil = New DataTableContaContabilDataTable()
        MyBase.Tables.Add(Me.tableDataTableContaContabil)
        Me.tableDataTableEventoS1020 = New DataTableEventoS1020DataTable()
        MyBase.Tables.Add(Me.tableDataTableEventoS1020)
        Me.tableDataTableEventoS1030 = New DataTableEventoS1030DataTable()
        MyBase.Tables.Add(Me.tableDataTableEventoS1030)
        Me.tableDataTableIRRFSimples = New DataTableIRRFSimplesDataTable()
        MyBase.Tables.Add(Me.tableDataTableIRRFSimples)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializedataTableRecebo() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableEmpresa() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableFerias() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableRescisao() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableResumoFolha() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableResumoFGTS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableResumoLiquido() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableResumoIRPF() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableExtrato() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableResumo() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTablePis() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableProvissao() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableEncargosINSS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableEncargosEmpresa() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableMedia() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTablePonto() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableLeitura() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDataTableLeituraAux() As Boolean
        Return false
    End Function
    
End Class
