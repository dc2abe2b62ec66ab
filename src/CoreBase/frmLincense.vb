Namespace Global.CoreBase
    Partial Public Class frmLincense
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
