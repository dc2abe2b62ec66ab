Namespace Global.coreTech
    Partial Public Class Empleado
        ''' <summary>Lets go of the employee's row.</summary>
        Public Sub destroy()
            empleadoRow = Nothing
        End Sub
    End Class
End Namespace
