Namespace Global.ProBase
    Partial Public Class frmOficinas
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
