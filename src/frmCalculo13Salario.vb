' Partial form class whose constructor builds the designer-made controls; the numeric fields start
' at zero and the flag at False.
Partial Public Class frmCalculo13Salario
    Private valorDeducao As Double = 0
    Private valorTetoINSS As Double = 0
    Private tetoInss As Boolean = False
    Private valorBaseTeto As Double = 0
    Private perc_inss As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
