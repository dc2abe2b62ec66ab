Namespace Global.CoreBase
    Partial Public Class frmModificarTermino
    End Class

End Namespace
