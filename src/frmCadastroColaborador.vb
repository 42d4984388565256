' Designer-generated partial Windows Forms form that declares two group boxes, two radio buttons
' exposed WithEvents for handler binding, and private form-level state: an integer file type, a
' save flag, and a set of prior address values.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroColaborador
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAlteracaoCadastral As System.Windows.Forms.RadioButton
    Friend WithEvents rbAlteracaoContratual As System.Windows.Forms.RadioButton

    Dim vTipoArquivo2206 As Integer
    ''' <summary>
    ''' As a class-level Dim it is private and starts False until code sets it.
    ''' </summary>
    Dim salvarOK As Boolean

    ''' <summary>
    ''' Ids start at 0 and the strings at Nothing until assigned.
    ''' </summary>
    Dim idLogradouroAnterior As Integer
    Dim logradouroAnterior As String
    Dim numeroAnterior As String
    Dim complementoAnterior As String
    Dim bairroAnterior As String
    Dim cepAnterior As String
    Dim idEstadoAnterior As Integer
    Dim idMunicipioAnterior As Integer

End Class
