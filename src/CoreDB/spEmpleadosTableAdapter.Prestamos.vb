Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spEmpleadosTableAdapter
        ''' <summary>The active notaries (CargoID.Notario) or witnesses (CargoID.TesigoACarta) of a branch.</summary>
        Public Function spRecursosSucursalIDCargo(ByVal sucursalID As Integer, ByVal tabla As coreTypes.RecursoRolTabla, ByVal cargo As coreTypes.CargoID) As RecursosHDS.spEmpleadosDataTable
            ' Notario maps to RecursoRol.Notario; every other CargoID, TesigoACarta included, maps
            ' to RecursoRol.Testigo.
            Dim rol As coreTypes.RecursoRol = If(cargo = coreTypes.CargoID.Notario, coreTypes.RecursoRol.Notario, coreTypes.RecursoRol.Testigo)
            ' Estado = 0 is the active state here, and the list is sorted by first name.
            Return accesoDatos.llenar(New RecursosHDS.spEmpleadosDataTable, "SELECT * FROM empleados WHERE OficinaID = @p0 AND Cargo = @p1 AND Estado = 0 ORDER BY Nombres", sucursalID, rol)
        End Function
    End Class
End Namespace
