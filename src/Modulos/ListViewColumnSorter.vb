Namespace Global.Modulos

    ''' <summary>Sorts a ListView's items by the text of one column, as numbers or dates when both are.</summary>
    Public Class ListViewColumnSorter
        Implements IComparer

        Public Property SortColumn As Integer = 0
        Public Property Order As SortOrder = SortOrder.None

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            If Order = SortOrder.None Then Return 0
            Dim a As String = Texto(x), b As String = Texto(y)
            Dim resultado As Integer
            If IsNumeric(a) AndAlso IsNumeric(b) Then
                resultado = CDbl(a).CompareTo(CDbl(b))
            ElseIf IsDate(a) AndAlso IsDate(b) Then
                resultado = CDate(a).CompareTo(CDate(b))
            Else
                resultado = String.Compare(a, b, True)
            End If
            Return If(Order = SortOrder.Ascending, resultado, -resultado)
        End Function

        Private Function Texto(item As ListViewItem) As String
            Return If(SortColumn < item.SubItems.Count, item.SubItems(SortColumn).Text, "")
        End Function

    End Class

End Namespace
