Namespace Global.CoreBase
    Partial Public Class frmSubasta
    End Class

End Namespace
