Namespace Global.CoreDB
    Partial Public Class PlanControl
        ''' <summary>
        ''' Refuses (throws) when the company already holds as many active loans as its plan allows;
        ''' the callers stop on the exception.
        ''' </summary>
        Public Sub checkMaxLoans()
            Dim activos As Long = CLng(accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE Etapa = @p0", coreTypes.etapaDePrestamo.Activo))
            If activos >= getMaxLoans Then
                Throw New Exception("Su plan permite " & getMaxLoans & " préstamos activos y ya tiene " & activos & ". " & licenciaCorriente)
            End If
        End Sub
    End Class
End Namespace
