Namespace Global.CoreBase
    Partial Public Class frmCoDeudores
    End Class

End Namespace
