Namespace Global.ProBase
    Partial Public Class Notificaciones
        Public Function anularNotificacion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L34")
        End Function
        Public Function confirmarNotificacion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L34")
        End Function
        Public Property curProveedor As Object
        Public Sub processReporteCrediticio()
            Throw New NotImplementedException("R12")
        End Sub
        Public Property versionLarga As Object
    End Class

End Namespace
