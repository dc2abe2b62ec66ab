Namespace Global.CoreBase
    Partial Public Class frmWebSolicitudes
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
