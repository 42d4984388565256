' Designer-declared partial form class holding a combo box, a check box and their labels as
' WithEvents controls, plus a public Boolean flag.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCadastroAutonomos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents cboCentroCusto As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkGeracaoSefip As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public so code outside the form can read it; as a Boolean field it starts False until
    ''' assigned.
    ''' </summary>
    Public salvarOK As Boolean

End Class
