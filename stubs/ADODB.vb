' Stand-in for the ADODB COM library (ActiveX Data Objects), which has no COM to live in here.
' Only the members the program calls: a client-side, read-only Recordset over a DataTable that
' Modulos.classMySQL.Consultar fills through MySqlConnector.
Namespace ADODB

    Public Class Field
        Private ReadOnly linha As DataRow
        Private ReadOnly coluna As DataColumn

        Public Sub New(linha As DataRow, coluna As DataColumn)
            Me.linha = linha
            Me.coluna = coluna
        End Sub

        ''' <summary>The column's value in the current row; DBNull for NULL.</summary>
        Public ReadOnly Property Value As Object
            Get
                Return linha(coluna)
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return coluna.ColumnName
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Public Sub New(rs As Recordset)
            Me.rs = rs
        End Sub

        Default Public ReadOnly Property Item(name As String) As Field
            Get
                Return rs.Campo(name)
            End Get
        End Property
    End Class

    Public Class Recordset
        Private tabela As DataTable
        Private posicao As Integer

        Public Sub New()
        End Sub

        Public Sub New(tabela As DataTable)
            Me.tabela = tabela
        End Sub

        ''' <summary>The rows behind the recordset (Nothing while it is closed); the report viewer shows them.</summary>
        Public ReadOnly Property Table As DataTable
            Get
                Return tabela
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        ''' <summary>rs("x") and rs!x give the value itself, so they work in arithmetic and comparisons.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Campo(name).Value
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(tabela Is Nothing, 0, tabela.Rows.Count)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return posicao >= RecordCount
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("O registro atual está em EOF.")
            posicao += 1
        End Sub

        Public Sub Close()
            tabela = Nothing
            posicao = 0
        End Sub

        Friend Function Campo(name As String) As Field
            If EOF Then Throw New InvalidOperationException("BOF ou EOF é verdadeiro, ou o registro atual foi excluído.")
            Dim coluna = tabela.Columns(name)
            If coluna Is Nothing Then Throw New ArgumentException("O item não pode ser encontrado na coleção: " & name)
            Return New Field(tabela.Rows(posicao), coluna)
        End Function
    End Class

    ''' <summary>The coclass name some files create.</summary>
    Public Class RecordsetClass
        Inherits Recordset

        Public Sub New()
        End Sub

        Public Sub New(tabela As DataTable)
            MyBase.New(tabela)
        End Sub
    End Class

End Namespace
