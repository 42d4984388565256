' Stand-in for the ADODB COM library (ActiveX Data Objects), which has no COM to live in here.
' Only the members the program calls: a client-side, read-only Recordset over a DataTable that
' Modulos.classMySQL.Consultar fills through MySqlConnector.
Imports Microsoft.VisualBasic.CompilerServices

Namespace ADODB

    ''' <summary>
    ''' One column of the current row. Like the COM field, whose default value the late binder reads, it takes
    ''' part in arithmetic, comparisons, concatenation and conversions through its Value, so rs!x works with no
    ''' .Value; IsDBNull sees the field, not its value, as it did over COM.
    ''' </summary>
    Public Class Field
        Implements IConvertible, IFormattable

        ''' <summary>
        ''' The row is fixed when the field is created, so a Field kept across MoveNext still reads
        ''' the old row, unlike ADO, where a Field object follows the recordset's current record.
        ''' </summary>
        Private ReadOnly linha As DataRow
        Private ReadOnly coluna As DataColumn

        Public Sub New(linha As DataRow, coluna As DataColumn)
            Me.linha = linha
            Me.coluna = coluna
        End Sub

        ''' <summary>The column's value in the current row; DBNull for NULL.</summary>
        Public ReadOnly Property Value As Object
            Get
                ' This is read-only in this stub, whereas ADO's Field.Value can also be assigned
                ' to change the current record.
                Return linha(coluna)
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return coluna.ColumnName
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Value & ""
        End Function

        Private Shared Function ValorDe(o As Object) As Object
            Return If(TypeOf o Is Field, CType(o, Field).Value, o)
        End Function

        Public Shared Operator +(a As Field, b As Object) As Object
            Return Operators.AddObject(a.Value, ValorDe(b))
        End Operator
        Public Shared Operator +(a As Object, b As Field) As Object
            Return Operators.AddObject(ValorDe(a), b.Value)
        End Operator
        Public Shared Operator -(a As Field, b As Object) As Object
            Return Operators.SubtractObject(a.Value, ValorDe(b))
        End Operator
        Public Shared Operator -(a As Object, b As Field) As Object
            Return Operators.SubtractObject(ValorDe(a), b.Value)
        End Operator
        Public Shared Operator *(a As Field, b As Object) As Object
            Return Operators.MultiplyObject(a.Value, ValorDe(b))
        End Operator
        Public Shared Operator *(a As Object, b As Field) As Object
            Return Operators.MultiplyObject(ValorDe(a), b.Value)
        End Operator
        Public Shared Operator /(a As Field, b As Object) As Object
            Return Operators.DivideObject(a.Value, ValorDe(b))
        End Operator
        Public Shared Operator /(a As Object, b As Field) As Object
            Return Operators.DivideObject(ValorDe(a), b.Value)
        End Operator
        Public Shared Operator &(a As Field, b As Object) As Object
            Return Operators.ConcatenateObject(a.Value, ValorDe(b))
        End Operator
        Public Shared Operator &(a As Object, b As Field) As Object
            Return Operators.ConcatenateObject(ValorDe(a), b.Value)
        End Operator
        Public Shared Operator =(a As Field, b As Object) As Object
            Return Operators.CompareObjectEqual(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator =(a As Object, b As Field) As Object
            Return Operators.CompareObjectEqual(ValorDe(a), b.Value, False)
        End Operator
        Public Shared Operator <>(a As Field, b As Object) As Object
            Return Operators.CompareObjectNotEqual(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator <>(a As Object, b As Field) As Object
            Return Operators.CompareObjectNotEqual(ValorDe(a), b.Value, False)
        End Operator
        Public Shared Operator <(a As Field, b As Object) As Object
            Return Operators.CompareObjectLess(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator <(a As Object, b As Field) As Object
            Return Operators.CompareObjectLess(ValorDe(a), b.Value, False)
        End Operator
        Public Shared Operator >(a As Field, b As Object) As Object
            Return Operators.CompareObjectGreater(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator >(a As Object, b As Field) As Object
            Return Operators.CompareObjectGreater(ValorDe(a), b.Value, False)
        End Operator
        Public Shared Operator <=(a As Field, b As Object) As Object
            Return Operators.CompareObjectLessEqual(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator <=(a As Object, b As Field) As Object
            Return Operators.CompareObjectLessEqual(ValorDe(a), b.Value, False)
        End Operator
        Public Shared Operator >=(a As Field, b As Object) As Object
            Return Operators.CompareObjectGreaterEqual(a.Value, ValorDe(b), False)
        End Operator
        Public Shared Operator >=(a As Object, b As Field) As Object
            Return Operators.CompareObjectGreaterEqual(ValorDe(a), b.Value, False)
        End Operator

        Public Shared Narrowing Operator CType(f As Field) As Double
            Return CDbl(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Single
            Return CSng(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Decimal
            Return CDec(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Long
            Return CLng(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Integer
            Return CInt(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Short
            Return CShort(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Boolean
            Return CBool(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As Date
            Return CDate(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(f As Field) As String
            Return CStr(f.Value)
        End Operator

        Private Function Conv() As IConvertible
            Return CType(Value, IConvertible)
        End Function
        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Convert.GetTypeCode(Value)
        End Function
        Public Function ToBoolean(p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Conv().ToBoolean(p)
        End Function
        Public Function ToChar(p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Conv().ToChar(p)
        End Function
        Public Function ToSByte(p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Conv().ToSByte(p)
        End Function
        Public Function ToByte(p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Conv().ToByte(p)
        End Function
        Public Function ToInt16(p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Conv().ToInt16(p)
        End Function
        Public Function ToUInt16(p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Conv().ToUInt16(p)
        End Function
        Public Function ToInt32(p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Conv().ToInt32(p)
        End Function
        Public Function ToUInt32(p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Conv().ToUInt32(p)
        End Function
        Public Function ToInt64(p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Conv().ToInt64(p)
        End Function
        Public Function ToUInt64(p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Conv().ToUInt64(p)
        End Function
        Public Function ToSingle(p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Conv().ToSingle(p)
        End Function
        Public Function ToDouble(p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Conv().ToDouble(p)
        End Function
        Public Function ToDecimal(p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Conv().ToDecimal(p)
        End Function
        Public Function ToDateTime(p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Conv().ToDateTime(p)
        End Function
        Public Function ToStringConv(p As IFormatProvider) As String Implements IConvertible.ToString
            Return Conv().ToString(p)
        End Function
        Public Function ToType(t As Type, p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Conv().ToType(t, p)
        End Function
        Public Function ToStringFormat(formato As String, p As IFormatProvider) As String Implements IFormattable.ToString
            Return If(TypeOf Value Is IFormattable, CType(Value, IFormattable).ToString(formato, p), ToString())
        End Function
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Public Sub New(rs As Recordset)
            Me.rs = rs
        End Sub

        ''' <summary>
        ''' Only a column name is accepted here; ADO's Fields collection also takes an ordinal index
        ''' and exposes Count.
        ''' </summary>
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

        ''' <summary>rs("x") and rs!x: the field, as Fields("x").</summary>
        Default Public ReadOnly Property Item(name As String) As Field
            Get
                Return Campo(name)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' A closed recordset reports 0 here, whereas ADO raises an error when RecordCount
                ' is read on a closed recordset.
                Return If(tabela Is Nothing, 0, tabela.Rows.Count)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                ' On a closed recordset this gives True, because posicao and RecordCount are both
                ' 0; ADO raises an error instead.
                Return posicao >= RecordCount
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("O registro atual está em EOF.")
            posicao += 1
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(tabela Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Close()
            ' Closing twice is silent here, unlike ADO, which raises an error when Close is called
            ' on a recordset that is not open.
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

    ''' <summary>
    ''' This has only the closed and open states; ADO's enum also has connecting, executing and
    ''' fetching flags, which State never returns here.
    ''' </summary>
    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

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
