Namespace Global.ProBase
    Partial Public Class Notificaciones
    End Class

End Namespace
