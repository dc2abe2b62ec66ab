Namespace Global.CoreBase
    Partial Public Class frmRefinanciar
    End Class

End Namespace
