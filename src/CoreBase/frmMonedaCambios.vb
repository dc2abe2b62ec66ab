Namespace Global.CoreBase
    Partial Public Class frmMonedaCambios
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
