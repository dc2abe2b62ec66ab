Namespace Global.Debug
    Public Class frmAcRemoto
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
