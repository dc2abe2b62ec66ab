Namespace Global.CoreBase
    Partial Public Class frmFacturacion
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
