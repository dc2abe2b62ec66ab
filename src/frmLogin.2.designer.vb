Partial Class frmLogin
    Inherits System.Windows.Forms.Form

End Class
