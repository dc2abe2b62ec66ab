Namespace Global.CoreBase
    Partial Public Class frmDacion
    End Class

End Namespace
