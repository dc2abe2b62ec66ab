Namespace Global.CoreBase
    Partial Public Class frmEnviarSMS
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
