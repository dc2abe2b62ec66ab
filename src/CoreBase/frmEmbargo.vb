Namespace Global.CoreBase
    Partial Public Class frmEmbargo
    End Class

End Namespace
