Namespace Global.Apoio.UI

    ''' <summary>The "please wait" window shown while a long process runs.</summary>
    Public Class frmAguarde
        Inherits Form

        ''' <summary>
        ''' The parameterless form shows the default "Aguarde..." text. calcular in the settlement
        ''' form uses this form and closes it itself in its Finally block.
        ''' </summary>
        Public Sub New()
            Me.New("Aguarde...")
        End Sub

        Public Sub New(ByVal mensagem As String)
            Text = "Aguarde"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ControlBox = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(320, 70)
            ' The label fills the fixed 320×70 client area and centers the message both ways. With
            ' no control box, the caller is the one expected to close the window.
            Controls.Add(New Label With {.Text = mensagem, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub

    End Class

End Namespace
