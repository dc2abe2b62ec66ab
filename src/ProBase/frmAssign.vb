Namespace Global.ProBase
    Partial Public Class frmAssign
    End Class

End Namespace
