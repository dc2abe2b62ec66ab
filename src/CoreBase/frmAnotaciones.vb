Namespace Global.CoreBase
    Partial Public Class frmAnotaciones
    End Class

End Namespace
