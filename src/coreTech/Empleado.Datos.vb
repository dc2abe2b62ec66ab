Namespace Global.coreTech
    ''' <summary>An employee as listed in the staff combos; a placeholder with cargo noRol carries a message instead.</summary>
    Partial Public Class Empleado
        Public EmpleadoID As Integer
        ''' <summary>
        ''' Starts as noRol, and the message-only constructor leaves it there; the row constructor
        ''' overwrites it.
        ''' </summary>
        Public cargo As coreTypes.RecursoRol = coreTypes.RecursoRol.noRol
        Public empleadoRow As CoreDB.RecursosHDS.spEmpleadosRow
        Private ReadOnly texto As String

        Public Sub New(ByVal empleadoRow As CoreDB.RecursosHDS.spEmpleadosRow)
            Me.empleadoRow = empleadoRow
            EmpleadoID = CInt(empleadoRow.EmpleadoID)
            ' The row's Cargo code is cast straight to RecursoRol, so stored codes must use
            ' RecursoRol's numbering.
            cargo = CType(CInt(empleadoRow.Cargo), coreTypes.RecursoRol)
            ' Trim drops the joining space when a name part is empty, e.g. "Ana" and "" give
            ' "Ana".
            texto = (empleadoRow.Nombres & " " & empleadoRow.Apellidos).Trim
        End Sub

        Public Sub New(ByVal mensaje As String)
            texto = mensaje
        End Sub

        Public Overrides Function ToString() As String
            Return texto
        End Function
    End Class
End Namespace
