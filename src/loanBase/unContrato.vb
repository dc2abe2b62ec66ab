Namespace Global.loanBase
    Partial Public Class unContrato
        Public Property capitalEnAlquiler As Object
        ''' <summary>
        ''' Backing store for curClienteRow; assigning it directly skips that setter, which also
        ''' copies ClienteID into PrestamoRow and sets isClienteActivated.
        ''' </summary>
        Public Property ClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property costosDeTramites As Object
        Public Property cuotaPrincipal As Object
        Public Property curDesembolsoTrans As Object
        Public Property curEmpleadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property curInteres As Object
        Public Property curNotario As Object
        Public Property curPorcentajeImpuesto As Object
        ''' <summary>
        ''' The stored-loan constructor copies the row's PrestamoID here; declared As Object, so it
        ''' takes the value without conversion.
        ''' </summary>
        Public Property curPrestamoID As Object
        ''' <summary>
        ''' Receives the first witness's spEmpleadosRow from the stored-loan constructor; being
        ''' Object, a caller must cast it back to use the row.
        ''' </summary>
        Public Property curPrimerTestigo As Object
        Public Property curSegundoTestigo As Object
        Public Property curSeguroRow As Global.CoreDB.prestamosDS.spSegurosRow
        Public Property curTipoDeDesembolsoID As Object
        Public Property curTipoDeImpuesto As Object
        Public Property empleadoRepRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property esNuevoSeguro As Object
        Public Property excluirDiasFestivos As Object
        ''' <summary>
        ''' Backing store for curGaranteRow, whose setter also writes the ClienteID into
        ''' PrestamoRow.GaranteID.
        ''' </summary>
        Public Property GaranteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property GaranteSegundoRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property GaranteSegundoSolicitud As Object
        Public Property GaranteSolicitud As Object
        Public Property implementarImpuesto As Object
        Public Property ImpuestosMontoMinimo As Object
        Public Property interesCompuesto As Object
        Public Property interestTotal As Object
        ''' <summary>
        ''' Set by curClienteRow's setter to True when a row is given and False when it is Nothing.
        ''' </summary>
        Public Property isClienteActivated As Object
        Public Property isPrestamoActivated As Object
        Public Property modoCostoDeCierre As Object
        Public Property oCoreData As Global.CoreDB.coreData
        Public Property porcentajeImpuestos As Object
        ''' <summary>
        ''' The curXxx setters write IDs through this row, so it must exist before them; every
        ''' constructor assigns it first, the blank one with its five amount columns set to 0.
        ''' </summary>
        Public Property PrestamoRow As Global.CoreDB.prestamosDS.spPrestamosRow
        Public Property seguroCreado As Object
        ''' <summary>
        ''' Backing store for curSolicitudRow; each constructor starts it as a new detached
        ''' spSolicitudes row, so it is not Nothing after construction.
        ''' </summary>
        Public Property SolicitudRow As Global.CoreDB.prestamosDS.spSolicitudesRow
    End Class

End Namespace
