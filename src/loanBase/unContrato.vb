Namespace Global.loanBase
    Partial Public Class unContrato
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L11")
        End Sub
        Public Property ClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property curEmpleadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property curEncargadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property curGaranteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property curNotario As Object
        Public Property curPrestamoID As Object
        Public Property curPrimerTestigo As Object
        Public Property curSegundoGaranteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property curSegundoTestigo As Object
        Public Property curSeguroRow As Global.CoreDB.prestamosDS.spSegurosRow
        Public Property curTipoDeDesembolsoID As Object
        Public Property curTipoDeImpuesto As Object
        Public Property empleadoRepRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property esNuevoSeguro As Object
        Public Property GaranteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property GaranteSegundoRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property GaranteSegundoSolicitud As Object
        Public Property GaranteSolicitud As Object
        Public Property implementarImpuesto As Object
        Public Property ImpuestosMontoMinimo As Object
        Public Property isClienteActivated As Object
        Public Property modoCostoDeCierre As Object
        Public Property oCoreData As Object
        Public Property porcentajeImpuestos As Object
        Public Property PrestamoRow As Global.CoreDB.prestamosDS.spPrestamosRow
        Public Property seguroCreado As Object
        Public Property SolicitudRow As Global.CoreDB.prestamosDS.spSolicitudesRow
    End Class

End Namespace
