Namespace Global.ProBase
    Public Class dacionEnPagoSet
    End Class

End Namespace
