Namespace Global.CoreBase
    Partial Public Class frmSeguro
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
