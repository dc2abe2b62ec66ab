Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        Public ReadOnly PTent As TalteNo.frmPresTent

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
