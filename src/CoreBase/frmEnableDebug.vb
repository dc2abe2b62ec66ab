Namespace Global.CoreBase
    Partial Public Class frmEnableDebug
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
