Namespace Global.CoreBase
    Partial Public Class frmEmailPotentials
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
