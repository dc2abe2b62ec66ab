Namespace Global.CoreBase
    Partial Public Class frmCompDBCred
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
