Namespace Global.CoreDB
    Partial Public Class prestamosDS
        Inherits System.Data.DataSet
        Partial Public Class spGarantiasDataTable
            Inherits System.Data.TypedTableBase(Of spGarantiasRow)
            Public Function FindByGarantiaID(ParamArray args() As Object) As Object
                Throw New NotImplementedException("L15")
            End Function
        End Class
        Partial Public Class spGarantiasRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spGruposRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property Grupo As Object
        End Class
        Partial Public Class spPagosViewDataTable
            Inherits System.Data.TypedTableBase(Of spPagosViewRow)
            Public Function Item(ParamArray args() As Object) As Object
                Throw New NotImplementedException("P1")
            End Function
        End Class
        Partial Public Class spPagosViewRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property Descuento As Object
            Public Property Estado As Object
            Public Property Fecha As Object
            Public Property FechaSaldada As Object
            Public Property IsDescuentoNull As Object
            Public Property IsFechaSaldadaNull As Object
            Public Property IsReciboNull As Object
            Public Property Monto As Object
            Public Property Numero As Object
            Public Property PagoID As Object
            Public Property PrestamoID As Object
            Public Shared Property Principal As Object
            Public Property Recibo As Object
            Public Property Tipo As Object
            Public Property TipoDeCuota As Object
        End Class
        Partial Public Class spPrestamosDataTable
            Inherits System.Data.TypedTableBase(Of spPrestamosRow)
            Public Function AddspPrestamosRow(ParamArray args() As Object) As Object
                Throw New NotImplementedException("L26")
            End Function
            Public Property FindByPrestamoID As Object
            Public Function Item(ParamArray args() As Object) As Object
                Throw New NotImplementedException("P1")
            End Function
            Public Property NewspPrestamosRow As Object
            Public Function RemovespPrestamosRow(ParamArray args() As Object) As Object
                Throw New NotImplementedException("L26")
            End Function
        End Class
        Partial Public Class spPrestamosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property AlguacilID As Object
            Public Property BalanceCorriente As Object
            Public Property CantidadDeCuotas As Object
            Public Property CapitalCobrado As Object
            Public Property CheckNumber As Object
            Public Property ClienteID As Object
            Public Property CostosDeCierre As Object
            Public Property CostosLegalesCobrados As Object
            Public Property desembolsoTrans As Object
            Public Property DirectorID As Object
            Public Property EmitidoPorEID As Object
            Public Property EmpleadoID As Object
            Public Property enProid As Object
            Public Property Estado As Object
            Public Property EstadoModificado As Object
            Public Property Etapa As Object
            Public Property excluirDiasFestivos As Object
            Public Property Fecha As Object
            Public Property FechaInicioDeIncurrimiento As Object
            Public Property FechaSaldado As Object
            Public Property FechaTermino As Object
            Public Property FirmaLegalID As Object
            Public Property FrecuenciaDePagos As Object
            Public Property FrecuenciaMoratoria As Object
            Public Property GananciaCobrada As Object
            Public Property GananciaIncurrida As Object
            Public Property GaranteID As Object
            Public Property Incurrimiento As Object
            Public Property Interes As Object
            Public Property IsAlguacilIDNull As Object
            Public Property IsCheckNumberNull As Object
            Public Property IsdesembolsoTransNull As Object
            Public Property IsFirmaLegalIDNull As Object
            Public Property IsGaranteIDNull As Object
            Public Property IsNotarioIDNull As Object
            Public Property IsperdonMoratorioTerminoNull As Object
            Public Property IsPlacaNull As Object
            Public Property IsPrestamoGIDNull As Object
            Public Property IsTestigoDosIDNull As Object
            Public Property IsTestigoUnoIDNull As Object
            Public Property IsTipoDeCargoNull As Object
            Public Property IsultimoPagoNull As Object
            Public Property modoDePrestamo As Object
            Public Property Moneda As String
            Public Property MontoAprobado As Object
            Public Property MontoCobrado As Object
            Public Property MontoEstimadoAlTermino As Object
            Public Property montoInteresMensual As Object
            Public Property MontoPorPagos As Object
            Public Property MontoPrestamo As Object
            Public Property MontoVencido As Object
            Public Property MorasCobradas As Object
            Public Property NotarioID As Object
            Public Property OficinaID As Object
            Public Property perdonMoratorioTermino As Object
            Public Property Placa As Object
            Public Property PorcentajeMoratorio As Object
            Public Property PorcionMoratoriaPorCuota As Object
            Public Property PrestamoGID As Object
            Public Property PrestamoID As Object
            Public Property SegurosCobrados As Object
            Public Property SolicitudID As Object
            Public Property Termino As Object
            Public Property TestigoDosID As Object
            Public Property TestigoUnoID As Object
            Public Property TipoDeActo As Object
            Public Property TipoDeCargo As Object
            Public Property TipoDePrestamo As Object
            Public Property ultimoPago As Object
        End Class
        Partial Public Class spSolicitudesRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property AprobadoPorEmpleadoID As Object
            Public Property clienteID As Object
            Public Property Estatus As Object
            Public Property Fecha As Object
            Public Property FechaProcesada As Object
            Public Property Monto As Object
            Public Property SolicitudCliente As Object
            Public Property SolicitudID As Object
            Public Property SometidoPorEmpleadoID As Object
            Public Property TipoDePrestamo As Object
        End Class
        Partial Public Class spTiposDePrestamosDataTable
            Inherits System.Data.TypedTableBase(Of spTiposDePrestamosRow)
        End Class
        Partial Public Class spTiposDePrestamosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
