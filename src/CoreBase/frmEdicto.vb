Namespace Global.CoreBase
    Partial Public Class frmEdicto
    End Class

End Namespace
