Namespace Global.ProBase
    Partial Public Class Notificaciones
        Public Function anularNotificacion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L34")
        End Function
        Public Function confirmarNotificacion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L34")
        End Function
    End Class

End Namespace
