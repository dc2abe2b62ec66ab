Namespace Global.coreTech
    Partial Public Class Empleado
        ''' <summary>The employee's office, as the reassignment combos' callers read it.</summary>
        Public ReadOnly Property OficinaID As Object
            Get
                Return If(empleadoRow Is Nothing, Nothing, empleadoRow.OficinaID)
            End Get
        End Property
    End Class
End Namespace
