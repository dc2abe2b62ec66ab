Namespace Global.CoreBase
    Partial Public Class frmFuerzaPublica
    End Class

End Namespace
