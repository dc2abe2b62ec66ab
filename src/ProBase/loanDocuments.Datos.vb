Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        Public ReadOnly PTent As TalteNo.frmPresTent
        ''' <summary>Progress of a long task: how far it is (against the status bar's maximum) and what it is doing.</summary>
        Public Event updateProgress(ByVal valor As Integer, ByVal mensaje As String)

        Public Sub New(ByVal presTent As TalteNo.frmPresTent)
            Me.PTent = presTent
            oLoans = New loanBase.loanManager
        End Sub

        Public ReadOnly Property currentDate As Date
            Get
                Return Date.Today
            End Get
        End Property

        Public ReadOnly Property currentTime As Date
            Get
                Return Now
            End Get
        End Property

        Public Function retrieveEmpleadoRow(ByVal empleadoID As Integer) As RecursosHDS.spEmpleadosRow
            Dim empleados As RecursosHDS.spEmpleadosDataTable = accesoDatos.llenar(New RecursosHDS.spEmpleadosDataTable, "SELECT * FROM empleados WHERE EmpleadoID = @p0", empleadoID)
            Return If(empleados.Count = 0, Nothing, empleados(0))
        End Function

        ''' <summary>The offices an employee works with: every office for the administrator and directors, otherwise their own.</summary>
        Public Function retrieveSucursales(ByVal empleadoID As Integer, ByVal cargo As coreTypes.RecursoRol) As coreTech.Sucursal()
            If cargo = coreTypes.RecursoRol.Administrador OrElse cargo = coreTypes.RecursoRol.Director Then Return retrieveOficinas(coreTypes.EstadoDeSucursal.Activo)
            Return sucursales("SELECT o.OficinaID, o.Nombre FROM oficinas o JOIN empleados e ON e.OficinaID = o.OficinaID WHERE e.EmpleadoID = @p0", empleadoID)
        End Function

        ''' <summary>The offices in a state (active and operating are the same state).</summary>
        Public Function retrieveOficinas(ByVal estado As coreTypes.EstadoDeSucursal) As coreTech.Sucursal()
            Return sucursales("SELECT OficinaID, Nombre FROM oficinas WHERE Estado = @p0 ORDER BY OficinaID", estado)
        End Function

        Private Function sucursales(ByVal sql As String, ByVal ParamArray valores() As Object) As coreTech.Sucursal()
            Dim oficinas As DataTable = accesoDatos.llenar(New DataTable, sql, valores)
            Return (From fila As DataRow In oficinas.Rows Select New coreTech.Sucursal(CInt(fila("OficinaID")), CStr(fila("Nombre")))).ToArray
        End Function

        Public Function retrieveEmpeladosPorSucursal(ByVal sucursalID As Integer) As coreTech.Empleado()
            Return retrieveSucursalTeam(sucursalID)
        End Function

        ''' <summary>The active employees of an office.</summary>
        Public Function retrieveSucursalTeam(ByVal sucursalID As Integer) As coreTech.Empleado()
            Return empleados("SELECT * FROM empleados WHERE OficinaID = @p0 AND Estado = 0 ORDER BY Nombres", "No hay empleados en la sucursal", sucursalID)
        End Function

        ''' <summary>The managers (administrators, directors and managers) of an office.</summary>
        Public Function retrieveEncargados(ByVal oficinaID As Integer) As coreTech.Empleado()
            Return empleados("SELECT * FROM empleados WHERE OficinaID = @p0 AND Estado = 0 AND Cargo IN (@p1, @p2, @p3, @p4) ORDER BY Nombres", "No hay encargados",
                             oficinaID, coreTypes.RecursoRol.Administrador, coreTypes.RecursoRol.Director, coreTypes.RecursoRol.Gerente, coreTypes.RecursoRol.gerente_de_sucursal)
        End Function

        ''' <summary>The employees in a state.</summary>
        Public Function retrieveEmpleados(ByVal estado As coreTypes.empleadoEstado) As coreTech.Empleado()
            Return empleados("SELECT * FROM empleados WHERE Estado = @p0 ORDER BY Nombres", "No hay empleados", estado)
        End Function

        ''' <summary>The employees in a state with any of the roles given; noRol fills unused role slots.</summary>
        Public Function retrieveteam(ByVal estado As coreTypes.empleadoEstado, ByVal ParamArray cargos() As coreTypes.RecursoRol) As coreTech.Empleado()
            Dim lista As String = String.Join(", ", cargos.Select(Function(c, i) "@p" & (i + 1)))
            Dim valores As New List(Of Object) From {estado}
            valores.AddRange(cargos.Cast(Of Object))
            Return empleados("SELECT * FROM empleados WHERE Estado = @p0 AND Cargo IN (" & lista & ") ORDER BY Nombres",
                             "No hay " & cargos(0).ToString.ToLower & "s", valores.ToArray)
        End Function

        ''' <summary>The employees a query returns; when there are none, one placeholder with the message.</summary>
        Private Function empleados(ByVal sql As String, ByVal mensaje As String, ByVal ParamArray valores() As Object) As coreTech.Empleado()
            Dim tabla As RecursosHDS.spEmpleadosDataTable = accesoDatos.llenar(New RecursosHDS.spEmpleadosDataTable, sql, valores)
            If tabla.Count = 0 Then Return {New coreTech.Empleado(mensaje)}
            Return (From fila As RecursosHDS.spEmpleadosRow In tabla Select New coreTech.Empleado(fila)).ToArray
        End Function

        ''' <summary>The identification documents loans can be searched by.</summary>
        Public Function retrieveIDFormats() As coreTech.IDFormat()
            Dim formatos As spIDCardsDS.spIDFormatsDataTable = accesoDatos.llenar(New spIDCardsDS.spIDFormatsDataTable, "SELECT * FROM formatos_de_id ORDER BY IDFormatID")
            Return (From fila In formatos Select New coreTech.IDFormat(fila)).ToArray
        End Function

        ''' <summary>The country in the address of an office.</summary>
        Public Function retrieveDireccionPais(ByVal oficinaID As Integer, ByVal entidad As Integer, ByVal tipoDeDireccion As Integer) As String
            Return CStr(accesoDatos.escalar("SELECT Pais FROM oficinas WHERE OficinaID = @p0", oficinaID))
        End Function

        ''' <summary>Whether a role may use a function: the administrator always, others as the autorizaciones table grants.</summary>
        Public Function estaAutorizado(ByVal funcion As coreTypes.Funciones, ByVal cargo As coreTypes.RecursoRol) As Boolean
            If cargo = coreTypes.RecursoRol.Administrador Then Return True
            Return CLng(accesoDatos.escalar("SELECT count(*) FROM autorizaciones WHERE Funcion = @p0 AND Cargo = @p1", funcion, cargo)) > 0
        End Function

        Public Function downloadParametro(ByVal parametro As coreTypes.Parametros, ByVal predeterminado As Object) As Object
            Return DataBase.leerParametro(parametro, predeterminado)
        End Function

        Public Sub changeParametro(ByVal parametro As coreTypes.Parametros, ByVal valor As Object)
            DataBase.guardarParametro(parametro, valor)
        End Sub
    End Class
End Namespace
