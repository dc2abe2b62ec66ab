Namespace Global.CoreBase
    Partial Public Class frmAutorizacion
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
