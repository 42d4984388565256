' Stand-in for the GemBox.Spreadsheet library: only the members the program calls, reading real .xlsx
' files through ClosedXML.
Imports ClosedXML.Excel

Namespace GemBox.Spreadsheet

    Public Enum XlsxOptions
        None
    End Enum

    Public Class ExcelFile
        Private pasta As XLWorkbook

        Public Sub LoadXlsx(fileName As String, options As XlsxOptions)
            pasta = New XLWorkbook(fileName)
        End Sub

        Public ReadOnly Property Worksheets(name As String) As ExcelWorksheet
            Get
                Return New ExcelWorksheet(pasta.Worksheet(name))
            End Get
        End Property
    End Class

    Public Class ExcelWorksheet
        Private ReadOnly planilha As IXLWorksheet

        Public Sub New(planilha As IXLWorksheet)
            Me.planilha = planilha
        End Sub

        ''' <summary>Rows up to the last one used, so that row numbers 1 to Count address every filled row.</summary>
        Public ReadOnly Property Rows As ExcelRowCollection
            Get
                Dim ultima = planilha.LastRowUsed()
                Return New ExcelRowCollection(If(ultima Is Nothing, 0, ultima.RowNumber()))
            End Get
        End Property

        Public ReadOnly Property Cells(name As String) As ExcelCell
            Get
                Return New ExcelCell(planilha.Cell(name))
            End Get
        End Property
    End Class

    Public Class ExcelRowCollection
        Public ReadOnly Property Count As Integer

        Public Sub New(count As Integer)
            Me.Count = count
        End Sub
    End Class

    Public Class ExcelCell
        Private ReadOnly celula As IXLCell

        Public Sub New(celula As IXLCell)
            Me.celula = celula
        End Sub

        ''' <summary>The cell's value: Nothing when empty, else a String, Double, Boolean or DateTime.</summary>
        Public ReadOnly Property Value As Object
            Get
                Dim v = celula.Value
                If v.IsBlank Then Return Nothing
                If v.IsNumber Then Return v.GetNumber()
                If v.IsDateTime Then Return v.GetDateTime()
                If v.IsBoolean Then Return v.GetBoolean()
                Return v.ToString()
            End Get
        End Property
    End Class

End Namespace
