Namespace Global.Debug
    Partial Public Class frmAcRemoto
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
