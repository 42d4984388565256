' Stand-in for Crystal Reports' ReportDocument, a report renderer which can't be had here.
' It keeps what the program hands it (the template path, the data sources, the parameters) so that the
' viewer Apoio.UI.frmRelatorio can show the report's data.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private ReadOnly subs As New Subreports

        Public Property FileName As String

        Public Property DataSource As Object

        Public ReadOnly Property Parametros As New Dictionary(Of String, Object)

        Public Sub Load(filename As String)
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(dataSource As Object)
            Me.DataSource = dataSource
        End Sub

        Public Sub SetParameterValue(name As String, val As Object)
            Parametros(name) = val
        End Sub

        Public ReadOnly Property Subreports As Subreports
            Get
                Return subs
            End Get
        End Property
    End Class

    Public Class Subreports
        Inherits Dictionary(Of String, ReportDocument)

        Default Public Shadows ReadOnly Property Item(name As String) As ReportDocument
            Get
                If Not ContainsKey(name) Then Add(name, New ReportDocument With {.FileName = name})
                Return MyBase.Item(name)
            End Get
        End Property
    End Class

End Namespace
