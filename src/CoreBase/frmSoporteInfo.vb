Namespace Global.CoreBase
    Partial Public Class frmSoporteInfo
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
