Namespace Global.CoreBase
    Partial Public Class frmEstadoSMS
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
