Namespace Global.loanBase
    Partial Public Class unContrato
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L11")
        End Sub
        Public Property ClienteRow As Object
        Public Property curEmpleadoRow As Object
        Public Property curEncargadoRow As Object
        Public Property curGaranteRow As Object
        Public Property curNotario As Object
        Public Property curPrestamoID As Object
        Public Property curPrimerTestigo As Object
        Public Property curSegundoGaranteRow As Object
        Public Property curSegundoTestigo As Object
        Public Property curSeguroRow As Object
        Public Property curTipoDeDesembolsoID As Object
        Public Property curTipoDeImpuesto As Object
        Public Property empleadoRepRow As Object
        Public Property esNuevoSeguro As Object
        Public Property GaranteRow As Object
        Public Property GaranteSegundoRow As Object
        Public Property GaranteSegundoSolicitud As Object
        Public Property GaranteSolicitud As Object
        Public Property implementarImpuesto As Object
        Public Property ImpuestosMontoMinimo As Object
        Public Property isClienteActivated As Object
        Public Property modoCostoDeCierre As Object
        Public Property oCoreData As Object
        Public Property porcentajeImpuestos As Object
        Public Property PrestamoRow As Object
        Public Property seguroCreado As Object
        Public Property SolicitudRow As Object
    End Class

End Namespace
