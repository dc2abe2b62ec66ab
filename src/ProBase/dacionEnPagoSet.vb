Namespace Global.ProBase
    Partial Public Class dacionEnPagoSet
    End Class

End Namespace
