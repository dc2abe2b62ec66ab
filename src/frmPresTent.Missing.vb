Partial Public Class frmPresTent
    Public Property cerosEnDecimales As Object
    Public Sub checkActualizaciones()
        Throw New NotImplementedException("M1")
    End Sub
    Public Property closefinconTray As Object
    Public Property costoEmbargo As Object
    Public Property curConsumidores As Object
    Public Property curPresTentType As Object
    Public Property debugg As Object
    Public Function debugLog(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property developingMachine As Object
    Public Property displayMessages As Object
    Public Function doUPdates(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property Entidades As Object
    Public Property EstadoDeRegistro As Object
    Public Property Etapa As Object
    Public Property extractID As Object
    Public Property FileResources As Object
    Public Function formatCountryNumber(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property Funciones As Object
    Public Function handleMessage(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Sub ImplementarAutorizaciones()
        Throw New NotImplementedException("S14")
    End Sub
    Public Sub impuestoLabels()
        Throw New NotImplementedException("M1")
    End Sub
    Public Property IndexesID As Object
    Public Property IndexType As Object
    Public Function initialDecimalPlaces(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property IOBase As Object
    Public Sub k()
        Throw New NotImplementedException("B6")
    End Sub
    Public Property listCuotaAbonado As Object
    Public Property listCuotaIntereses As Object
    Public Property listCuotaPrincipal As Object
    Public Property loadingOption As Object
    Public Property loanStages As Object
    Public Property manCodeKey As Object
    Public Function montoTotalVencido(ParamArray args() As Object) As Object
        Throw New NotImplementedException("R13")
    End Function
    Public Property oFrmRegistro As Object
    Public Property optRutasControlArmar As Object
    Public Property parameterID As Object
    Public Property Parametros As Object
    Public Property presentationID As Object
    Public Property presTenT As Object
    Public Property PresTentReg As Object
    Public Property prestertiva As Object
    Public Property repLogoName As Object
    Public Property repName As Object
    Public Property reportesDeCobros As Object
    Public Function retrieveLongDescription(ParamArray args() As Object) As Object
        Throw New NotImplementedException("L9")
    End Function
    Public Property templateDir As Object
    Public Property TipodeBusquedaDeGarantia As Object
    Public Property tipoDeCarteras As Object
    Public Property TipoDeCuenta As Object
    Public Property tipoDeInformes As Object
    Public Property TipoDeLlamadoFacturas As Object
    Public Property tipoDePerfil As Object
    Public Property tipoDeRestructuracion As Object
    Public Property tipoTelefonico As Object
    Public Function topTitle(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S14")
    End Function
End Class
