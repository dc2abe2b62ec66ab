Partial Public Class frmLogin
    Public Property debugg As Object
    Public Function debugLog(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property developingMachine As Object
    Public Property EmpresaGrupoID As Object
    Public Property EstadoCobroID As Object
    Public Property EstadoPagoID As Object
    Public Function handleMessage(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property IndexesID As Object
    Public Property modoDeCreacioDeEmpresa As Object
    Public Property PrestamoTipoID As Object
    Public Property SolicitudConceptoID As Object
    Public Property TipoDeCobroID As Object
End Class
