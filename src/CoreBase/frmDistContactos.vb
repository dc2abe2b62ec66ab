Namespace Global.CoreBase
    Partial Public Class frmDistContactos
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
