Namespace Global.CoreBase
    Partial Public Class frmWebPage
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
