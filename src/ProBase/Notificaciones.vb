Namespace Global.ProBase
    Partial Public Class Notificaciones
        Public Property curProveedor As Object
        Public Sub processReporteCrediticio()
            Throw New NotImplementedException("R12")
        End Sub
        Public Property versionLarga As Object
    End Class

End Namespace
