Partial Class FrmAfastamento
    Inherits System.Windows.Forms.Form

End Class
