Namespace Global.CoreBase
    Partial Public Class frmGetRecurso
    End Class

End Namespace
