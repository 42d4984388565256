''' <summary>The window of Cadastro > Auxiliares > Departamentos > Alteração Colaborador/Departamento: it has no controls yet, so it opens empty.</summary>
Public Class frmAlteracaoDepartamento
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Alteração Colaborador/Departamento"
    End Sub

End Class
