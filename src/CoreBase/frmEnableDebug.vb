Namespace Global.CoreBase
    Public Class frmEnableDebug
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
