Namespace Global.CoreBase
    Partial Public Class frmProductoSelector
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
