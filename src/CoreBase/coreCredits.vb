Namespace Global.CoreBase
    Public Class coreCredits
        Inherits System.Windows.Forms.UserControl
        Public Property aprobacionEtapas As Object
        Public Function calculatePorcionesMoratorias(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function calculateTerms(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L11")
        End Function
        Public Property CargoID As Object
        Public Property claseDeRecibo As Object
        Public Event completedTermsCalculation()
        Public Property criterioDeApartacion As Object
        Public Property curContract As Object
        Public Function daysinMonth(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property debugg As Object
        Public Function debugLog(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property developingMachine As Object
        Public Property DigitalFilesTypes As Object
        Public Property displayMessages As Object
        Public Property empleadoEstado As Object
        Public Property Entidades As Object
        Public Property EntidadesTabla As Object
        Public Property enumCCD As Object
        Public Property EstadoDeSucursal As Object
        Public Property estadoPrestamo As Object
        Public Property estados As Object
        Public Property etapaDePrestamo As Object
        Public Property Etapas As Object
        Public Property fechaInicial As Object
        Public Property formaDePagos As Object
        Public Property FrecuenciaDePagos As Object
        Public Property FTipoDeCuotas As Object
        Public Property Funciones As Object
        Public Property Garantia As Object
        Public Function handleMessage(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property IDCardDS As Object
        Public Property IDCardsTipo As Object
        Public Function increaseQuincena(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property IncurrimientoDePago As Object
        Public Property IndexesID As Object
        Public Event Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Public Property loadingOption As Object
        Public Function marcarFormasDePagos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L17")
        End Function
        Public Property oCoreCredit As Object
        Public Property oIncurrimientos As Object
        Public Property oLoans As Object
        Public Property Parametros As Object
        Public Property ParamTypes As Object
        Public Function recalcularLosPagos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Property RecursoRolTabla As Object
        Public Property redondearMesesA30Dias As Object
        Public Property SolicitudStatus As Object
        Public Property spIDCardsDS As Object
        Public Function startDate(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property templateFiles As Object
        Public Property tipoDeCarteras As Object
        Public Property tipoDeCostosDeTramites As Object
        Public Property TipoDeCuota As Object
        Public Property tipoDeCuotas As Object
        Public Property tipoDeDocumento As Object
        Public Property TipoDeEstado As Object
        Public Property TipoDeIncurrimiento As Object
        Public Property tipoDeInformes As Object
        Public Property tipoDeItinerario As Object
        Public Property tipoDePerfil As Object
        Public Property tipoDeRestructuracion As Object
        Public Function toPhrase(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Function updatePrestamoIDDisplay(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L19")
        End Function
        Public Enum Columns
            CuotaPrestatoID
            CuotasNumeroRecibo
        End Enum
    End Class

End Namespace
