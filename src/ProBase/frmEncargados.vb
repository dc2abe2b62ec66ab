Namespace Global.ProBase
    Partial Public Class frmEncargados
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
